' Wraps two native card-reader libraries and the member-card database logic that depends on them.
' The rf_ declarations and the m1_ helpers drive a contactless reader through one shared handle,
' _icdev, and the shared secNo, keyMode and st fields. Every card operation therefore runs in the
' same order: select the card with m1_getCarNo, load a key, authenticate the sector, read or write
' its blocks, then usually halt. The ic_ declarations and rd_ helpers drive a contact reader
' through RDicdev for 4428 and 4442 memory cards, and they verify the card password before each
' write. The remaining functions build SQL text against the tb_card_* tables for registration
' checks, seed data, point grants, redemption and point expiry, and they escape most values with
' SqlText.
Option Strict Off
Option Explicit On
''' <summary>
''' All state is module-level, so the reader handles and the sector and key settings below are
''' shared by every caller in the process. Two card operations interleaved on different threads
''' would overwrite each other's secNo, keyMode and status values.
''' </summary>
Public Module modIC
    'COM口初始化
    Public Declare Function rf_config Lib "mwrf32.dll" (ByVal icdev As Integer, ByVal mode As Integer, ByVal baud As Integer) As Integer

    ''' <summary>
    ''' Returns the device handle that every other rf_ call takes as icdev. dev_init stores the
    ''' result in _icdev and treats a negative value as a failed open.
    ''' </summary>
    Public Declare Function rf_init Lib "mwrf32.dll" (ByVal port As Integer, ByVal baud As Integer) As Integer
    '关闭串口
    Public Declare Function rf_exit Lib "mwrf32.dll" (ByVal icdev As Integer) As Short

    '******************************************************************
    '*************卡片相关功能
    '请求卡片，防冲突，选卡，显示卡中内容
    Public Declare Function rf_request Lib "mwrf32.dll" (ByVal icdev As Integer, ByVal mode As Integer, ByVal atr_type As Integer) As Integer

    ''' <summary>
    ''' Snr is passed by value here, so no serial number can come back through this parameter.
    ''' m1_getCarNo gets the serial through rf_card, whose Snr is declared ByRef.
    ''' </summary>
    Public Declare Function rf_anticoll Lib "mwrf32.dll" (ByVal icdev As Integer, ByVal Bcnt As Integer, ByVal Snr As Integer) As Integer

    Public Declare Function rf_select Lib "mwrf32.dll" (ByVal icdev As Integer, ByVal Snr As Integer, ByVal Size As Integer) As Integer

    ''' <summary>
    ''' Snr is ByRef, so the native call writes the card serial into the caller's Integer.
    ''' m1_getCarNo passes _carMode as mode and treats any non-zero return as "no card".
    ''' </summary>
    Public Declare Function rf_card Lib "mwrf32.dll" (ByVal icdev As Short, ByVal mode As Short, ByRef Snr As Integer) As Short

    '密码校验及读写卡函数
    '载入密码，mode为0时为A密码
    Public Declare Function rf_load_key Lib "mwrf32.dll" (ByVal icdev As Short, ByVal mode As Short, ByVal secnr As Short, ByRef nkey As Byte) As Short

    '密码载入
    Public Declare Function rf_load_key_hex Lib "mwrf32.dll" (ByVal icdev As Integer, ByVal mode As Integer, ByVal secnr As Integer, ByVal nkey As String) As Integer

    '密码校验
    Public Declare Function rf_authentication Lib "mwrf32.dll" (ByVal icdev As Short, ByVal mode As Short, ByVal scenr As Integer) As Short

    '读取要求密码校验(读取一块卡内容)
    Public Declare Function rf_read Lib "mwrf32.dll" (ByVal icdev As Short, ByVal Adr As Short, ByRef sdata As Byte) As Integer

    Public Declare Function rf_read_hex Lib "mwrf32.dll" (ByVal icdev As Integer, ByVal Adr As Integer, ByVal sdata As String) As Integer

    '往卡中写数据（无密码要求）写入一块块内容
    Public Declare Function rf_write Lib "mwrf32.dll" (ByVal icdev As Short, ByVal Adr As Short, ByRef sdata As Byte) As Short

    Public Declare Function rf_write_hex Lib "mwrf32.dll" (ByVal icdev As Integer, ByVal Adr As Integer, ByVal sdata As String) As Integer

    '写卡（校验密码）
    Public Declare Function rf_check_write Lib "mwrf32.dll" (ByVal icdev As Integer, ByVal Snr As Integer, ByVal mode As Integer, ByVal Adr As Integer, ByVal sdata As String) As Integer

    Public Declare Function rf_check_writehex Lib "mwrf32.dll" (ByVal icdev As Integer, ByVal Snr As Integer, ByVal mode As Integer, ByVal Adr As Integer, ByVal sdata As String) As Integer

    '********************************
    '那么值功能介绍
    '初始值
    Public Declare Function rf_initval Lib "mwrf32.dll" (ByVal icdev As Short, ByVal Adr As Short, ByVal value As Integer) As Short

    '读取一个块的值
    Public Declare Function rf_readval Lib "mwrf32.dll" (ByVal icdev As Short, ByVal Adr As Short, ByRef value As Integer) As Short

    '将一个块的值加上一个值
    Public Declare Function rf_increment Lib "mwrf32.dll" (ByVal icdev As Short, ByVal Adr As Short, ByVal value As Integer) As Short

    '将一个块的值减去一个值
    Public Declare Function rf_decrement Lib "mwrf32.dll" (ByVal icdev As Short, ByVal Adr As Short, ByVal value As Integer) As Short

    '将一个块的值赋值到另一个块
    Public Declare Function rf_restore Lib "mwrf32.dll" (ByVal icdev As Integer, ByVal Adr As Integer) As Integer

    '将一个块中的值传送到下一个地址
    Public Declare Function rf_transfer Lib "mwrf32.dll" (ByVal icdev As Integer, ByVal Adr As Integer) As Integer

    '命令卡片进入休眠状态；只有在复位或重新上电时，卡片才会被激活
    Public Declare Function rf_halt Lib "mwrf32.dll" (ByVal icdev As Integer) As Integer

    '************************************************************
    '高层函数：实现自动密码校验
    '值增加
    Public Declare Function rf_HL_increment Lib "mwrf32.dll" (ByVal icdev As Integer, ByVal mode As Integer, ByVal secnr As Integer, ByVal value As Integer, ByVal Snr As Integer, ByVal svalue As Integer, ByVal ssnr As Integer) As Integer

    '值减少
    Public Declare Function rf_HL_decrement Lib "mwrf32.dll" (ByVal icdev As Integer, ByVal mode As Integer, ByVal secnr As Integer, ByVal value As Integer, ByVal Snr As Integer, ByVal svalue As Integer, ByVal ssnr As Integer) As Integer

    '写块值(低速读ascii码)
    '<summary>
    '向一个块中写入长度为16字节的数据(注意，如果写入的数据小于16个字节不足位补空格，超出的截取16个字节)
    '</summary>
    '<param name="icdev">通讯设备标识符</param>
    '<param name="Adr">块地址</param>
    '<param name="sdata">以字符串形式写入的数据，len(sdata)>=16写入sdata中前16个字符，len(sdata)<16,不足位补空格</param>
    '<param name="Snr">当=0或8时自动密码校验.当=0校验A密码，=8校验B密码，其它值返回错误</param>
    '<returns>返回0命令执行成功，其它失败</returns>
    Public Declare Function rf_HL_write Lib "mwrf32.dll" (ByVal icdev As Integer, ByVal mode As Integer, ByVal Adr As Integer, ByVal Snr As Integer, ByVal sdata As String) As Integer

    '读块值(低速读ascii码)
    '<summary>
    '从一个块中读出长度为16字节的数据
    '</summary>
    '<param name="icdev">通讯设备标识符</param>
    '<param name="Adr">块地址</param>
    '<param name="Snr">当=0或8时自动密码校验.当=0校验A密码，=8校验B密码，其它值返回错误</param>
    '<param name="sdata">读出的数据，16ascii字节，无须预申请空间，返回数据以字符串形式返回</param>
    '<returns>返回0命令执行成功，其它失败</returns>
    Public Declare Function rf_HL_read Lib "mwrf32.dll" (ByVal icdev As Integer, ByVal mode As Integer, ByVal Adr As Integer, ByVal Snr As Integer, ByVal sdata As String, ByVal ssnr As Integer) As Integer

    '写块值(高速输入16hex字节)
    '<summary>
    '向一个块中写入长度为16字节的数据(注意，如果写入的数据小于16个字节不足位补空格，超出的截取16个字节)
    '如果是A密码启动，必须先设密码A
    '如果是B密码启动，必须先设密码B
    '密码可以不一样
    '</summary>
    '<param name="icdev">通讯设备标识符</param>
    '<param name="Adr">块地址</param>
    '<param name="sdata">以字符串形式写入的数据，len(sdata)>=16写入sdata中前16个字符，len(sdata)<16,不足位补空格</param>
    '<param name="Snr">当=0或8时自动密码校验.当=0校验A密码，=8校验B密码，其它值返回错误</param>
    '<returns>返回0命令执行成功，其它失败</returns>
    Public Declare Function rf_HL_writehex Lib "mwrf32.dll" (ByVal icdev As Integer, ByVal mode As Integer, ByVal Adr As Integer, ByVal Snr As Integer, ByVal sdata As String) As Integer

    '读块值(高速读16hex字节)
    '从一个块中读出长度为16字节的数据
    '<param name="icdev">通讯设备标识符</param>
    '<param name="Adr">块地址</param>
    '<param name="Rsnr">当=0或8时自动密码校验.当=0校验A密码，=8校验B密码，其它值返回错误</param>
    '<param name="sdata">读出的数据，16hex字节，返回数据以字符串形式返回,需要4倍空间，有因为汉字占用2个字节，所以32字节</param>
    '<returns>返回0命令执行成功，其它失败</returns>
    Public Declare Function rf_HL_readhex Lib "mwrf32.dll" (ByVal icdev As Integer, ByVal mode As Integer, ByVal Adr As Integer, ByVal Snr As Integer, ByVal sdata As String, ByVal Rsnr As Integer) As Integer

    Public Declare Function rf_HL_initval Lib "mwrf32.dll" (ByVal icdev As Integer, ByVal mode As Integer, ByVal secnr As Integer, ByVal value As Integer, ByVal Snr As Integer) As Integer

    Public Declare Function rf_initval_ml Lib "mwrf32.dll" (ByVal icdev As Integer, ByVal value As Integer) As Integer

    Public Declare Function rf_readval_ml Lib "mwrf32.dll" (ByVal icdev As Integer, ByVal value As Integer) As Integer

    Public Declare Function rf_decrement_ml Lib "mwrf32.dll" (ByVal icdev As Integer, ByVal value As Integer) As Integer

    Public Declare Function rf_decrement_transfer Lib "mwrf32.dll" (ByVal icdev As Integer, ByVal Adr As Integer, ByVal value As Integer) As Integer

    '附加功能
    Public Declare Function rf_authentication_2 Lib "mwrf32.dll" (ByVal icdev As Integer, ByVal mode As Integer, ByVal keynr As Integer, ByVal Adr As Integer) As Integer

    '''''''''''''''''''''''''''''''''''''''''''
    '高层函数end
    '''''''''''''''''''''''''''''''''''''''''''

    '*************************************************
    '软件复位CPU卡
    Public Declare Function rf_reset Lib "mwrf32.dll" (ByVal icdev As Short, ByVal msec As Integer) As Short

    '获取设备的状态
    '返回ascii码的状态字，如0x35, 0x31, 0x0D为501;
    Public Declare Function rf_get_status Lib "mwrf32.dll" (ByVal icdev As Integer, ByVal status As String) As Integer

    '调用32位的DLL实现DES加密，根据传入的密钥、原信息，生成密文
    '加密算法为ECB
    '
    '参数1：key,加密密钥,16ASCII码表示字符串
    '参数2：ptrsource,原文，16的倍数  Xhex byte,sHex string=2Xhex byte
    '参数3：msgleng,原信息长度，单位为ASCII码字符数
    '参数4：ptrdest,密文，8的倍数，需要mshlen的2倍空间
    '
    '返回值：0加密成功，其他失败
    Public Declare Function rf_encrypt Lib "mwrf32.dll" (ByVal key As String, ByVal ptrsource As String, ByVal msglen As Integer, ByVal ptrdest As String) As Integer

    '调用32位的DLL实现DES解密
    '
    '参数1：key,解密密钥,16ASCII码表示字符串
    '参数2：ptrsource,密文，8的倍数  Xhex byte,sHex string=2Xhex byte
    '参数3：msgleng,原文长度，单位为ASCII码字符数
    '参数4：ptrdest,原文，16的倍数，需要mshlen的2倍空间
    '
    '返回值：0解密成功，其他失败
    Public Declare Function rf_decrypt Lib "mwrf32.dll" (ByVal key As String, ByVal ptrsource As String, ByVal msglen As Integer, ByVal ptrdest As String) As Integer

    '**********************************************************
    '验证库的版本
    Public Declare Function lib_ver Lib "mwrf32.dll" (ByVal str_ver As String) As Integer

    '*******************************************
    Public Declare Function rf_beep Lib "mwrf32.dll" (ByVal icdev As Integer, ByVal time1 As Integer) As Integer

    '********************************************
    '读透明数组硬件序列号的0x41开始的96位（12字节） ascii
    Public Declare Function rf_srd_snr Lib "mwrf32.dll" (ByVal icdev As Integer, ByVal offset As Integer, ByVal rec_buffer As String) As Integer

    ''' <summary>
    ''' rec_buffer is a ByVal String. Elsewhere in this module, reads into String buffers of this
    ''' kind are preceded by Space(n), so the buffer already holds n characters before the native
    ''' call.
    ''' </summary>
    Public Declare Function rf_srd_eeprom Lib "mwrf32.dll" (ByVal icdev As Integer, ByVal offset As Integer, ByVal lenth As Integer, ByVal rec_buffer As String) As Integer

    '****************************************************
    '写透明数组硬件序列号的0x41开始的96位（12字节） ascii
    Public Declare Function rf_swr_eeprom Lib "mwrf32.dll" (ByVal icdev As Integer, ByVal offset As Integer, ByVal lenth As Integer, ByVal send_buffer As String) As Integer

    '****************************************************
    '改变块密码
    '改第3块密码
    Public Declare Function rf_changeb3 Lib "mwrf32.dll" (ByVal Adr As Short, ByVal secer As Integer, ByRef KeyA As Byte, ByVal B0 As Integer, ByVal B1 As Integer, ByVal B2 As Integer, ByVal B3 As Integer, ByVal Bk As Integer, ByRef KeyB As Byte) As Short

    '*******************************************************
    'LED显示icdev为usb模式返回２
    Public Declare Function rf_disp8 Lib "mwrf32.dll" (ByVal icdev As Integer, ByVal pt_mode As Integer, ByRef digit As Byte) As Integer

    '********************************************************
    '读取时间返回 YYYY-MM-DD HH:MM:SS
    Public Declare Function rf_gettimehex Lib "mwrf32.dll" (ByVal icdev As Integer, ByVal time As String) As Integer

    '******************************************************
    '设置时间 YYYY-MM-DD HH:MM:SS
    Public Declare Function rf_settimehex Lib "mwrf32.dll" (ByVal icdev As Integer, ByVal time As String) As Integer

    '********************************************
    '设置LED亮度0-7 对usb无效
    Public Declare Function rf_setbright Lib "mwrf32.dll" (ByVal icdev As Integer, ByVal value As Integer) As Integer

    '*****************************************************
    '设置操作模式
    '0表示低速触发模式，上位机发送控制命令，32模块读卡，读卡后再判断是否有卡
    '1表示高速触发模式，32模块自动循环寻卡，有卡时立即返回
    Public Declare Function rf_ctl_mode Lib "mwrf32.dll" (ByVal icdev As Integer, ByVal mode As Integer) As Integer

    '**********************************************
    '设置显示模式
    '0表示发送卡号实时显示，采用0x02命令，该命令只在高速触发下返回卡号
    '1表示发送计数值实时显示，采用0x06命令，该命令只在高速触发下返回计数值，剩余额度
    '2表示发送格式化的信息显示，采用0x07命令，该命令只在高速触发下返回格式化信息，应用于脱机消费或脱机比较，并钱包脱机机器中保存脱机消费或脱机比较的信息
    '3只显示实时时间，背光停止，无论高速低速触发都可以使用，这是上电默认模式，待机CPU不工作，超类钟正常工作
    '如果上位机只采用函数ic_status，为了使命令生效，必须使用串行通讯速度大于115200，否则命令失败，因为时间太长
    '增加0x16命令，显示状态也会自动切换到3，因为03不会自动返回数据和状态
    '一次设置，可以永久生效，如果掉电发现状态失效，重新设置
    Public Declare Function rf_disp_mode Lib "mwrf32.dll" (ByVal icdev As Integer, ByVal mode As Integer) As Integer

    Public Declare Function rf_comm_check Lib "mwrf32.dll" (ByVal icdev As Integer, ByVal mode As Integer) As Integer

    '***************************************
    Public Declare Function set_host_check Lib "mwrf32.dll" (ByVal mode As Integer) As Integer

    Public Declare Function set_host_485 Lib "mwrf32.dll" (ByVal mode As Integer) As Integer

    '********************************************************************
    '函数名称: int  ic_init(short port,long baud);
    '函数说明：初始化串口通讯端口。
    '输入参数：port，端口号(1-4，100为usb通讯，Lpt1-lptF);baud，通讯波特率 19200
    '函数返回：成功则返回标识符，失败返回负数。
    '端口1-4被微机用作COM1-COM4，端口5-8被pci卡或usb转串口卡扩增，
    '端口A-E被微机用作LPT1-LPT3数据口，另端口100-1FF被usb用
    '************************************************************************
    Public Declare Function ic_init Lib "mwic_32.dll" (ByVal port As Short, ByVal baud As Integer) As Integer
    '********************************************************************
    '函数名称:int  ic_exit(int icdev);
    '函数说明：关闭串口通讯端口。
    '输入参数：port，通讯设备标识符
    '函数返回：失败返回负数；成功返回正数。
    '************************************************************************
    Public Declare Function ic_exit Lib "mwic_32.dll" (ByVal icdev As Integer) As Short

    '函数名称: int chk_4428(int icdev)
    '函数说明：	4428数组格式检验。
    '输入参数：port，通讯设备标识符
    '函数返回：卡各式错误返回负数，其他为卡余四个字节，求和。
    '****************************************************
    Public Declare Function chk_4428 Lib "mwic_32.dll" (ByVal icdev As Integer) As Integer

    '函数名称: short swr_4428(int icdev, short offset, short length, char *data_buffer)
    '函数说明：4428数组写。需要密码校验情况下，先校验密码。
    '输入参数：port，通讯设备标识符；offset为偏移地址，length写的长度，data_buffer为写入字符串
    '函数返回：成功返回0，失败返回负数
    '*****************************************************
    Public Declare Function swr_4428 Lib "mwic_32.dll" (ByVal icdev As Integer, ByVal offset As Short, ByVal length As Short, ByVal data_buffer As String) As Short

    '函数名称:  int srd_4428(int icdev, int offset, int length, char *data_buffer)
    '函数说明：	4428数组读。
    '输入参数：port，通讯设备标识符；offset为偏移地址，length读的长度
    '输出参数：data_buffer为读出的内容
    '函数返回：成功返回0，失败返回负数
    '******************************************************
    Public Declare Function srd_4428 Lib "mwic_32.dll" (ByVal icdev As Integer, ByVal offset As Integer, ByVal length As Integer, ByVal data_buffer As String) As Integer

    '函数名称:  int get_status(int icdev,int *status)
    '函数说明：获取设备的状态
    '输入参数：port，通讯设备标识符
    '输出参数：status为读出的状态。
    '函数返回：成功返回0，失败返回负数
    '如果status=0x01 0x02，表示低速触发模式，切换为0x00或0x01高速触发模式。参考0x1B命令
    '如果status=0x00 0x03，表示高速触发模式，切换为0x01或0x02低速触发模式。参考0x1B命令
    '************************************************************
    Public Declare Function get_status Lib "mwic_32.dll" (ByVal icdev As Integer, ByRef status As Integer) As Integer

    '函数名称: int setsc_md(int icdev, int mode)
    '函数说明：设置掉电保护
    '输入参数：port，通讯设备标识符,mode掉电保护模式,0保护，1不保护
    '函数返回：成功返回0，失败返回负数
    '应用举例：mode=0掉电保护，对4428写的时候不用重新插入复位，相应的延时会增加
    ' mode=1不保存，如果写卡的过程中按复位按钮，卡处于半写状态，卡报废，
    ' 同时相应的延时会减少
    '**********************************************************
    Public Declare Function setsc_md Lib "mwic_32.dll" (ByVal icdev As Integer, ByVal mode As Integer) As Integer

    '函数名称: short csc_4428(int icdev, short le, char *data_buffer)
    '函数说明：	4428数组密码校验。
    '输入参数：port，通讯设备标识符；le密码的字节数，data_buffer密码的内容，几个密码，这里就填几，
    '其他位补0。每个字节实质是0x00至0xff的ascii码，用作校验密码
    '函数返回：成功返回0，失败返回负数
    '应用：
    '密码校验错误，密码不是数字或字母则错误，密码不是数字格式，
    '也不是字母，连续错两次，卡报废，密码使用空格，校验是空格，
    '任何密码只要是这里第一校验出错，则卡报废，所以我们密码中要
    '使用空格则必须在密码定密码后选另外的密码，而不能在一个密
    '码中，使用空格密码的班长卡就这样，可能还要改容错数
    '*************************************************
    Public Declare Function csc_4428 Lib "mwic_32.dll" (ByVal icdev As Integer, ByVal le As Short, ByVal data_buffer As String) As Short
    '函数名称: short wsc_4428(int icdev, short le, char *data_buffer)
    '函数说明：	4428数组密码修改
    '输入参数：port，通讯设备标识符；le密码的字节数，*data_buffer密码的内容，几个密码，这里就填几，
    '其他位补0，。每个字节实质是0x00至0xff的ascii码，用作写入密码，权限提升
    '函数返回：成功返回0，失败返回负数
    '***************************************************
    Public Declare Function wsc_4428 Lib "mwic_32.dll" (ByVal icdev As Integer, ByVal le As Short, ByVal data_buffer As String) As Short

    'asc->hex，
    '******************************************************
    '函数名称: int asc_hex(char *asc,byte *hex,int le)
    '函数说明：将asc码高4位低4位合成为hex码函数
    '函数返回：成功返回0，失败返回负数
    '********************************************************
    Public Declare Function asc_hex Lib "mwic_32.dll" (ByVal asc As String, ByRef hex As Byte, ByVal le As Integer) As Integer

    ''' <summary>
    ''' Beep on the contact reader. rd_beep and the init routines call it with okBeepTime or
    ''' erroBeepTime. Because time is declared Short, the Integer argument is narrowed on the call.
    ''' </summary>
    Public Declare Function dv_beep Lib "mwic_32.dll" (ByVal icdev As Integer, ByVal time As Short) As Short

    Public Declare Function rsc_4428 Lib "mwic_32.dll" (ByVal icdev As Integer, ByVal le As Integer, ByVal data_buffer As String) As Integer

    Public Declare Function chk_4442 Lib "mwic_32.dll" (ByVal icdev As Integer) As Integer

    ''' <summary>
    ''' Same contract as swr_4428, but on the 4442 card. Every call in this module follows a
    ''' successful csc_4442 in the same routine.
    ''' </summary>
    Public Declare Function swr_4442 Lib "mwic_32.dll" (ByVal icdev As Integer, ByVal offset As Short, ByVal length As Short, ByVal data_buffer As String) As Short

    ''' <summary>
    ''' Read counterpart used by rd_GetDataRd4442 and the 4442 init routines. Each of them fills
    ''' data_buffer with spaces before the call.
    ''' </summary>
    Public Declare Function srd_4442 Lib "mwic_32.dll" (ByVal icdev As Integer, ByVal offset As Integer, ByVal length As Integer, ByVal data_buffer As String) As Integer

    ''' <summary>
    ''' le is 3 at every call in this module, against 2 for csc_4428. The init routines build those
    ''' three characters from a six-hex-digit input.
    ''' </summary>
    Public Declare Function csc_4442 Lib "mwic_32.dll" (ByVal icdev As Integer, ByVal le As Short, ByVal data_buffer As String) As Short

    ''' <summary>
    ''' Called only after csc_4442 has accepted the old password. It replaces that password with the
    ''' cpz string of the init routines.
    ''' </summary>
    Public Declare Function wsc_4442 Lib "mwic_32.dll" (ByVal icdev As Integer, ByVal le As Short, ByVal data_buffer As String) As Short

    Public Declare Function rsc_4442 Lib "mwic_32.dll" (ByVal icdev As Integer, ByVal le As Integer, ByVal data_buffer As String) As Integer

    ''' <summary>
    ''' Beep durations passed to rf_beep and dv_beep. Failure paths use the longer error value, 30
    ''' against 10 for success.
    ''' </summary>
    Private erroBeepTime As Integer = 30
    Private okBeepTime As Integer = 10
    ''' <summary>
    ''' A value of -1 means no RF reader is open. dev_init opens a new one only while this is
    ''' negative, and rf_closeDevice puts it back to -1 after closing.
    ''' </summary>
    Private _icdev As Integer = -1
    ''' <summary>
    ''' Mode argument that m1_getCarNo passes to rf_card when it selects a card.
    ''' </summary>
    Private _carMode As Integer = 1 '获取会员卡号时卡片的mode
    ''' <summary>
    ''' Port and baud rate for rf_init in dev_init. Nothing in this module changes them, so port 0
    ''' at 115200 is always used.
    ''' </summary>
    Private port As Integer = 0
    Private baud As Integer = 115200
    ''' <summary>
    ''' Key selector passed to rf_load_key and rf_authentication. The key-loading methods load the
    ''' keyA array for modes 0, 1 and 2 and the keyB array for any other value.
    ''' </summary>
    Private _keyMode As Short = 0
    '安全扇区
    Private _secNo As Short '操作卡的扇区
    ''' <summary>
    ''' Sector used by the key loading, authentication and m1_initPart* routines. The three data
    ''' blocks they address are secNo*4, secNo*4+1 and secNo*4+2, so sector 10 means blocks 40, 41
    ''' and 42.
    ''' </summary>
    Public Property secNo() As Short
        Get
            Return _secNo
        End Get
        Set(ByVal Value As Short)
            _secNo = Value
        End Set
    End Property
    ''' <summary>
    ''' Key buffers that are rebuilt on each key-loading call. Callers pass keyA(0) or keyB(0)
    ''' ByRef, so the native function receives the address of the array's first byte.
    ''' </summary>
    Private keyA As Byte()
    Private keyB As Byte()
    ''' <summary>
    ''' Status of the most recent rf_ call. Each m1_ helper overwrites it and tests it against 0 for
    ''' success.
    ''' </summary>
    Private st As Integer 'Status
    ''' <summary>
    ''' Status of the most recent ic_ call. It is shared by all rd_ routines and the contact-card
    ''' init functions.
    ''' </summary>
    Private rd As Integer
    ''' <summary>
    ''' Returns the RF handle opened by dev_init, implicitly narrowed from Integer to Short under
    ''' Option Strict Off.
    ''' </summary>
    Property icdev() As Short
        Get
            Return _icdev
        End Get
        Set(ByVal Value As Short)

        End Set
    End Property
    ''' <summary>
    ''' m1_init and m1_init_CSH set this to 0 before they work on sectors 9 to 12. The read, write
    ''' and decrement helpers use whatever value is current.
    ''' </summary>
    Public Property keyMode() As Short
        Get
            Return _keyMode
        End Get
        Set(ByVal Value As Short)
            _keyMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Opens the RF reader at most once: a non-negative _icdev is kept and rf_init is not called
    ''' again. When the open fails, it beeps with the error duration and calls rf_exit on the
    ''' negative handle before returning False.
    ''' </summary>
    Public Function dev_init() As Boolean
        If _icdev < 0 Then
            _icdev = rf_init(port, baud)
        End If
        If _icdev < 0 Then
            dev_beep(erroBeepTime)
            rf_exit(_icdev)
            Return False
        Else : Return True
        End If
    End Function
    ''' <summary>
    ''' Passes beeptime to rf_beep and returns its status as Object. The parameter is a String, so
    ''' Option Strict Off converts the Integer constants callers pass to text and back to Integer
    ''' for the native call.
    ''' </summary>
    Public Function dev_beep(ByVal beeptime As String)
        Return rf_beep(_icdev, beeptime)  '初始化蜂鸣器
    End Function
    '获取卡号
    Public Function m1_getCarNo() As String
        ' Selects the card in the field and returns its serial as uppercase hex without leading
        ' zeros: 305419896 gives "12345678" and 255 gives "FF". X formats the two's-complement
        ' value, so a serial with the top bit set prints as eight digits. A non-zero status
        ' returns the text "-1", which all callers compare against.
        Dim car As Integer = 0  '卡号
        st = rf_card(_icdev, _carMode, car)
        If st = 0 Then
            Return car.ToString("X")
        Else : Return "-1"
        End If
    End Function
    Public Function m1_load_keyA() As Boolean
        '设置密码１（按实际发卡密钥填写）
        keyA = New Byte(5) {&H0, &H0, &H0, &H0, &H0, &H0}
        ' Both arrays are rebuilt from literals on every call, so any key set on them earlier is
        ' replaced.
        keyB = New Byte(5) {&H0, &H0, &H0, &H0, &H0, &H0}
        ' Or does not short-circuit in VB, but all three operands are plain comparisons, so
        ' evaluating each has no side effect.
        If _keyMode = 0 Or _keyMode = 1 Or _keyMode = 2 Then
            ' Loads the key into the reader for sector _secNo under mode _keyMode. A non-zero
            ' status also closes the port through rf_exit before False is returned.
            st = rf_load_key(_icdev, _keyMode, _secNo, keyA(0))
            If st = 0 Then
                Return True
            Else
                rf_exit(_icdev)
                Return False
            End If
        Else
            st = rf_load_key(_icdev, _keyMode, _secNo, keyB(0))
            If st = 0 Then
                Return True
            Else
                rf_exit(_icdev)
                Return False
            End If

        End If

    End Function
    ''' <summary>
    ''' The body matches m1_load_keyA line for line. Which array gets loaded depends only on
    ''' _keyMode, not on which of the two methods is called.
    ''' </summary>
    Public Function m1_load_keyB() As Boolean
        keyA = New Byte(5) {&H0, &H0, &H0, &H0, &H0, &H0}
        keyB = New Byte(5) {&H0, &H0, &H0, &H0, &H0, &H0}
        If _keyMode = 0 Or _keyMode = 1 Or _keyMode = 2 Then
            st = rf_load_key(_icdev, _keyMode, _secNo, keyA(0))
            If st = 0 Then
                Return True
            Else
                rf_exit(_icdev)
                Return False
            End If
        Else
            st = rf_load_key(_icdev, _keyMode, _secNo, keyB(0))
            If st = 0 Then
                Return True
            Else
                rf_exit(_icdev)
                Return False
            End If
        End If


    End Function
    '使IC卡进入休眠状态
    Public Function m1_Halt() As Boolean
        ' Halts the selected card. The m1_init routines then call m1_getCarNo again before they
        ' touch the next sector.
        st = rf_halt(_icdev)
        If st = 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Authenticates sector _secNo with mode _keyMode. It relies on a preceding key load for the
    ''' same sector and mode, which is the order every caller in this module keeps.
    ''' </summary>
    Public Function m1_authentic() As Boolean
        st = rf_authentication(_icdev, _keyMode, _secNo)
        If st = 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    '读取文本
    Public Function m1_ReadText(ByVal blockNo As Short)
        ' Reads one block of an authenticated sector into a byte buffer and decodes it with
        ' Encoding.Default, the system ANSI code page, where one character may span two bytes. The
        ' function has no declared type, so its result travels as Object.
        Dim word As Byte()
        Dim stValue, stValue2 As String
        ' VB array bounds are inclusive, so New Byte(16) makes 17 elements, one more than the
        ' block size the declarations describe.
        word = New Byte(16) {}
        st = rf_read(_icdev, blockNo, word(0))
        stValue = String.Empty
        stValue2 = String.Empty
        stValue = st.ToString("X")
        '判断读写是否失败
        If word.Length = 0 Then
            Return ""
        End If

        stValue2 = System.Text.Encoding.Default.GetString(word)
        ' String.Trim with no arguments removes whitespace only. Zero bytes from unused positions
        ' of the buffer stay in the string, because NUL is not whitespace.
        Return stValue2.Trim
    End Function
    '读取数值
    Public Function m1_ReadVal(ByVal blockNo As Short)
        ' Reads a value block into m through rf_readval's ByRef parameter and returns it, or -1
        ' when the status is non-zero. The block must be in value format, such as the blocks
        ' rf_initval sets up in the m1_initPart routines.
        Dim m As Integer = 0
        st = rf_readval(_icdev, blockNo, m)
        If st = 0 Then
            Return m
        End If
        Return -1
    End Function
    Public Function dev_Exit() As Boolean
        ' Only handles above 0 are closed. The RF side is reset with 60 passed as rf_reset's msec
        ' argument, then the port is released with rf_exit. With no open handle it beeps using the
        ' error duration and returns False.
        If _icdev > 0 Then
            st = rf_reset(_icdev, 60)
            st = rf_exit(_icdev)
            st = -1
            Return True
        Else : st = dev_beep(erroBeepTime)
            Return False
        End If

    End Function
    Public Function m1_writeText(ByVal blockNo As Short, ByVal value As String) As Boolean
        '注意，若创建字符数组的语句写在函数外面对外是全局变量，那么函数内改变值时功能指针，返回值全都变啦！！！
        Dim word(16) As Byte
        '判断是否为空
        If value.Trim = "" Then
            ' A blank value becomes two spaces, so GetBytes below returns a non-empty array. An
            ' empty array would make word(0) throw IndexOutOfRangeException.
            value = Space(2)
        End If
        ' GetBytes replaces the 17-element array declared above with one sized to the encoded
        ' text. The byte count therefore follows the text and the ANSI code page, and any native
        ' write reads from the start of this new array.
        word = System.Text.Encoding.Default.GetBytes(value)
        'byte array开头为0，要全部占完
        st = rf_write(_icdev, blockNo, word(0))
        If st = 0 Then
            Return True
        Else : Return False
        End If
    End Function
    ''' <summary>
    ''' Adds count to a value block through rf_increment and returns True only on status 0. Like the
    ''' other block helpers, it assumes the block's sector has already been authenticated.
    ''' </summary>
    Public Function m1_IncVal(ByVal blockNo As Short, ByVal count As Integer) As Boolean
        st = rf_increment(_icdev, blockNo, count)
        If st = 0 Then
            Return True
        Else : Return False
        End If
    End Function
    ''' <summary>
    ''' Subtracts count from a value block through rf_decrement. rf_DecVal uses it on block 45.
    ''' </summary>
    Public Function m1_DecVal(ByVal blockNo As Short, ByVal count As Integer) As Boolean
        st = rf_decrement(_icdev, blockNo, count)
        If st = 0 Then
            Return True
        Else : Return False
        End If
    End Function
    ''' <summary>
    ''' Loads a fixed six-byte key, taken from its own array literal, for sector _secNo under
    ''' _keyMode. m1_init calls this instead of m1_load_keyA when strFlag is True. On failure it
    ''' beeps and closes the reader.
    ''' </summary>
    Public Function dev_loadkey_Factory() As Boolean
        keyA = New Byte(5) {&HFF, &HFF, &HFF, &HFF, &HFF, &HFF}
        st = rf_load_key(_icdev, _keyMode, _secNo, keyA(0))
        If st = 0 Then
            Return True
        Else : dev_beep(erroBeepTime)
            rf_exit(_icdev)
            Return False
        End If
    End Function
    ''''公用函数******************************************************************
    Public Function m1_initPartA() As Boolean
        ' Rewrites the sector trailer through rf_changeb3 with the keyA and keyB arrays and fixed
        ' access arguments. After that it clears block s*4 with a zeroed buffer and formats s*4+1
        ' and s*4+2 as value blocks holding 0; for sector 11 these are blocks 44, 45 and 46. Each
        ' card step runs only after the previous status was 0.
        Dim blockNoA As Short '输入数据的模块
        Dim value As Integer
        '设置密码１（按实际发卡密钥填写）
        keyA = New Byte(5) {&H0, &H0, &H0, &H0, &H0, &H0}
        keyB = New Byte(5) {&H0, &H0, &H0, &H0, &H0, &H0}
        st = rf_changeb3(_icdev, _secNo, keyA(0), 0, 0, 0, 4, 0, keyB(0))

        If (st = 0) Then  '(：密码容错数=0，key＝4,valid=1) 密码容错数=3，key＝1，valid=1  密码容错数=3，key＝1，valid=0 
            Dim word2(16) As Byte '手机号
            '第一个扇区第一个模块初始化为(s×3）
            value = _secNo * 4
            ' Converting the integer to text and back to Short gives the same number, so sector 11
            ' yields block 44. Values up to 32767 fit in the Short.
            blockNoA = Convert.ToInt16(value.ToString.Trim)
            'byte array开头为0，要全部占完
            st = rf_write(_icdev, blockNoA, word2(0))
            If st = 0 Then
                value = _secNo * 4 + 1 '开始1460元积分
                blockNoA = Convert.ToInt16(value.ToString.Trim)
                st = rf_initval(_icdev, blockNoA, 0)
                If (st = 0) Then '每年积分的返利
                    value = _secNo * 4 + 2 '每年第一天积分返利200分  
                    blockNoA = Convert.ToInt16(value.ToString.Trim)
                    st = rf_initval(_icdev, blockNoA, 0)
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' Relies on the keyA and keyB arrays left by an earlier key-loading call, because it does not
    ''' rebuild them. If none has run yet, they are Nothing and keyA(0) throws
    ''' NullReferenceException. It writes today's short date to s*4, the long time text to s*4+1,
    ''' and a zeroed buffer to s*4+2.
    ''' </summary>
    Public Function m1_initPartB() As Boolean
        Dim blockNoA As Short '输入数据的模块
        Dim value As Integer
        st = rf_changeb3(_icdev, _secNo, keyA(0), 0, 0, 0, 4, 0, keyB(0))

        If (st = 0) Then  '(：密码容错数=0，key＝4,valid=1) 密码容错数=3，key＝1，valid=1  密码容错数=3，key＝1，valid=0 
            '第一个扇区第一个模块初始化为(s×3）
            value = _secNo * 4
            blockNoA = Convert.ToInt16(value.ToString.Trim)
            Dim word2(16) As Byte '手机号
            ' The date text follows the current culture's short date pattern, so the encoded
            ' length differs between machines. A yyyy-MM-dd style date, for example, gives 10
            ' bytes.
            word2 = System.Text.Encoding.Default.GetBytes(DateTime.Now.Date.ToShortDateString.Trim)
            'byte array开头为0，要全部占完
            st = rf_write(_icdev, blockNoA, word2(0))
            value = _secNo * 4 + 1 '开始1460元积分
            blockNoA = Int16.Parse(value.ToString.Trim)
            Dim word3(16) As Byte
            word3 = System.Text.Encoding.Default.GetBytes(DateTime.Now.ToLongTimeString.Trim)
            st = rf_write(_icdev, blockNoA, word3(0))
            If st = 0 Then
                Dim word4(16) As Byte
                value = _secNo * 4 + 2 '每年第一天积分返利200分
                blockNoA = Convert.ToInt16(value.ToString.Trim)
                st = rf_write(_icdev, blockNoA, word4(0))
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If

    End Function
    ''''函数功能描述:读取卡内的Text为x格式，本功能可读取非会员卡其他模块的信息，字符必须加上空格
    Public Function rf_ReadText(ByVal IntBlock As Short) As String
        ' Maps the block to its sector by fixed ranges: 36-38 go to 9, 40-42 to 10, 44-46 to 11
        ' and 48-50 to 12, which is block \ 4 for the three data blocks of each sector. Trailer
        ' blocks such as 39 and any other value return "-1" before the card is touched. The chosen
        ' sector is stored in the shared secNo.
        Dim stIcNo As String = String.Empty
        '密码选择
        If IntBlock >= 36 And IntBlock <= 38 Then
            secNo = 9
        ElseIf IntBlock >= 40 And IntBlock <= 42 Then
            secNo = 10
        ElseIf IntBlock >= 44 And IntBlock <= 46 Then
            secNo = 11
        ElseIf IntBlock >= 48 And IntBlock <= 50 Then
            secNo = 12
        Else
            Return "-1"
        End If
        '加载安全码
        If Not m1_load_keyB() Then
            MsgBox("安全码加载失败！", MsgBoxStyle.Critical, "系统提示")
            m1_Halt()
            Return "-1"
        End If
        '验证密码
        If Not m1_authentic() Then
            MsgBox("密码认证失败！", MsgBoxStyle.Critical, "系统提示")
            m1_Halt()
            Return "-1"
        End If
        '读取0号模块是否为会员卡
        stIcNo = m1_ReadText(IntBlock).ToString.Trim
        If stIcNo = "-1" Then
            MsgBox("数据读取失败！", MsgBoxStyle.Critical, "系统提示")
            Return "-1"
        End If
        ' A success beep ends the read. The failure paths show a dialog instead, and they halt the
        ' card only when key loading or authentication fails.
        dev_beep(okBeepTime)
        Return stIcNo.Trim
    End Function
    ''' <summary>
    ''' Subtracts DecPoint from the value block of sector 11 after loading a key with m1_load_keyA
    ''' under the current keyMode and authenticating. A failed decrement shows a dialog but does not
    ''' halt the card, unlike the earlier key and authentication failures.
    ''' </summary>
    Public Function rf_DecVal(ByVal DecPoint As Integer) As Boolean
        Dim blockNo As Short = Nothing
        '验证密码A
        '密码选择
        secNo = 11 '客户所有信息都位于11扇区
        '密码A加载
        If Not m1_load_keyA() Then
            MsgBox("partA安全码加载失败！", MsgBoxStyle.Critical, "系统提示")
            m1_Halt()
            Return False
        End If
        If Not m1_authentic() Then
            MsgBox("partA密码认证失败！", MsgBoxStyle.Critical, "系统提示")
            m1_Halt()
            Return False
        End If
        ' secNo is 11 at this point, so the block is 11*4+1 = 45, which m1_initPart2 and
        ' m1_initPart2_Old format as a value block.
        blockNo = Convert.ToInt16(secNo * 4 + 1)
        If Not m1_DecVal(blockNo, DecPoint) Then
            MsgBox("客户积分写入失败！", MsgBoxStyle.Critical, "系统提示")
            Return False
        End If
        dev_beep(okBeepTime)
        Return True
    End Function
#Region "修改部分IC卡初普代码"
    '初始化密码A
    Public Function m1_initPart1() As Boolean
        ' m1_init uses this for sectors 9 and 10 when strFlag is True. After the trailer rewrite,
        ' block s*4 is formatted with rf_initval and then overwritten with the zeroed buffer, and
        ' the same buffer goes to s*4+1 and s*4+2. For sector 9 these are blocks 36, 37 and 38.
        Dim blockNoA As Short '输入数据的模块
        Dim value As Integer
        '设置密码１（按实际发卡密钥填写）
        keyA = New Byte(5) {&H0, &H0, &H0, &H0, &H0, &H0}
        keyB = New Byte(5) {&H0, &H0, &H0, &H0, &H0, &H0}
        st = rf_changeb3(_icdev, _secNo, keyA(0), 0, 0, 0, 4, 0, keyB(0))
        If st = 0 Then  '(：密码容错数=0，key＝4,valid=1) 密码容错数=3，key＝1，valid=1  密码容错数=3，key＝1，valid=0 
            Dim word2(16) As Byte '手机号
            '第一个扇区第一个模块初始化为(s×3）
            value = _secNo * 4
            blockNoA = Convert.ToInt16(value.ToString.Trim)
            st = rf_initval(_icdev, blockNoA, 0)
            st = rf_write(_icdev, blockNoA, word2(0))
            If st = 0 Then
                value = _secNo * 4 + 1 '开始1460元积分
                blockNoA = Convert.ToInt16(value.ToString.Trim)
                st = rf_write(_icdev, blockNoA, word2(0))

                If st = 0 Then
                    value = _secNo * 4 + 2 '每年第一天积分返利200分  
                    blockNoA = Convert.ToInt16(value.ToString.Trim)
                    st = rf_write(_icdev, blockNoA, word2(0))
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Else
            Return False
        End If

    End Function
    '初始化密码B
    Public Function m1_initPart2() As Boolean
        ' m1_init uses this for sector 11 when strFlag is True. It writes zeroed text to s*4 and
        ' s*4+2 and a value block of 0 to s*4+1, so for sector 11 block 45 becomes the value block
        ' that rf_DecVal later decrements.
        Dim blockNoA As Short '输入数据的模块
        Dim value As Integer
        '设置密码１（按实际发卡密钥填写）
        keyA = New Byte(5) {&H0, &H0, &H0, &H0, &H0, &H0}
        keyB = New Byte(5) {&H0, &H0, &H0, &H0, &H0, &H0}
        st = rf_changeb3(_icdev, _secNo, keyA(0), 0, 0, 0, 4, 0, keyB(0))
        If st = 0 Then  '(：密码容错数=0，key＝4,valid=1) 密码容错数=3，key＝1，valid=1  密码容错数=3，key＝1，valid=0 
            Dim word2(16) As Byte '手机号
            '第一个扇区第一个模块初始化为(s×3）
            value = _secNo * 4
            blockNoA = Convert.ToInt16(value.ToString.Trim)
            'byte array开头为0，要全部占完
            st = rf_write(_icdev, blockNoA, word2(0))
            If st = 0 Then
                value = _secNo * 4 + 1 '开始1460元积分
                blockNoA = Convert.ToInt16(value.ToString.Trim)
                st = rf_initval(_icdev, blockNoA, 0)
                If st = 0 Then
                    value = _secNo * 4 + 2 '每年第一天积分返利200分  
                    blockNoA = Convert.ToInt16(value.ToString.Trim)
                    st = rf_write(_icdev, blockNoA, word2(0))
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function
    '初始化积分
    Public Function m1_initPart3() As Boolean
        ' m1_init uses this for sector 12 when strFlag is True. All three data blocks, 48, 49 and
        ' 50, become value blocks holding 0, so m1_ReadVal, m1_IncVal and m1_DecVal can work on
        ' any of them.
        Dim blockNoA As Short '输入数据的模块
        Dim value As Integer
        '设置密码１（按实际发卡密钥填写）
        keyA = New Byte(5) {&H0, &H0, &H0, &H0, &H0, &H0}
        keyB = New Byte(5) {&H0, &H0, &H0, &H0, &H0, &H0}
        st = rf_changeb3(_icdev, _secNo, keyA(0), 0, 0, 0, 4, 0, keyB(0))
        If st = 0 Then  '(：密码容错数=0，key＝4,valid=1) 密码容错数=3，key＝1，valid=1  密码容错数=3，key＝1，valid=0 
            value = _secNo * 4
            blockNoA = Convert.ToInt16(value.ToString.Trim)
            st = rf_initval(_icdev, blockNoA, 0)

            If st = 0 Then
                value = _secNo * 4 + 1 '开始1460元积分
                blockNoA = Convert.ToInt16(value.ToString.Trim)
                st = rf_initval(_icdev, blockNoA, 0)

                If st = 0 Then '每年积分的返利
                    value = _secNo * 4 + 2 '每年第一天积分返利200分  
                    blockNoA = Convert.ToInt16(value.ToString.Trim)
                    st = rf_initval(_icdev, blockNoA, 0)
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function
#End Region
#Region "修改部分IC卡初普代码旧的"
    '初始化密码A
    Public Function m1_initPart1_Old() As Boolean
        ' Same block layout as m1_initPart1, but without rf_changeb3, so the sector trailer and
        ' its keys stay as they are. The caller must already have authenticated the sector;
        ' m1_init with strFlag False and m1_init_CSH call it for sectors 9 and 10.
        Dim blockNoA As Short '输入数据的模块
        Dim value As Integer
        Dim word4(16) As Byte
        value = _secNo * 4
        blockNoA = Convert.ToInt16(value.ToString.Trim)
        st = rf_initval(_icdev, blockNoA, 0)
        st = rf_write(_icdev, blockNoA, word4(0))
        If st = 0 Then
            value = _secNo * 4 + 1
            blockNoA = Convert.ToInt16(value.ToString.Trim)
            st = rf_write(_icdev, blockNoA, word4(0))
            If st = 0 Then
                value = _secNo * 4 + 2
                blockNoA = Convert.ToInt16(value.ToString.Trim)
                st = rf_write(_icdev, blockNoA, word4(0))
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function
    '初始化密码B
    Public Function m1_initPart2_Old() As Boolean
        ' Counterpart of m1_initPart2 without the trailer rewrite. Block s*4+1 becomes the value
        ' block, which is 45 when called for sector 11, and the other two blocks receive the
        ' zeroed buffer.
        Dim blockNoA As Short '输入数据的模块
        Dim value As Integer
        '第一个扇区第一个模块初始化为(s×3 +0：密码容错数=0，key＝4,valid=1) 密码容错数=3，key＝1，valid=1  密码容错数=3，key＝1，valid=0
        Dim word4(16) As Byte
        value = _secNo * 4
        blockNoA = Convert.ToInt16(value.ToString.Trim)
        st = rf_write(_icdev, blockNoA, word4(0))
        If st = 0 Then
            value = _secNo * 4 + 1
            blockNoA = Convert.ToInt16(value.ToString.Trim)
            st = rf_initval(_icdev, blockNoA, 0)
            If st = 0 Then
                value = _secNo * 4 + 2
                blockNoA = Convert.ToInt16(value.ToString.Trim)
                st = rf_write(_icdev, blockNoA, word4(0))
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function
    '初始化积分
    Public Function m1_initPart3_Old() As Boolean
        ' Counterpart of m1_initPart3 without the trailer rewrite. It formats s*4, s*4+1 and s*4+2
        ' as value blocks of 0 in that order and stops at the first non-zero status among the
        ' first two.
        Dim blockNoA As Short '输入数据的模块
        Dim value As Integer = 0
        value = _secNo * 4
        blockNoA = Convert.ToInt16(value.ToString.Trim)
        st = rf_initval(_icdev, blockNoA, 0)
        If st = 0 Then
            value = _secNo * 4 + 1
            blockNoA = Convert.ToInt16(value.ToString.Trim)
            st = rf_initval(_icdev, blockNoA, 0)
            If st = 0 Then
                value = _secNo * 4 + 2
                blockNoA = Convert.ToInt16(value.ToString.Trim)
                st = rf_initval(_icdev, blockNoA, 0)
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If

    End Function
#End Region


    ''''函数功能描述:初始化IC卡
    Public Function m1_init(ByVal strFlag As Boolean) As Boolean
        ' Initialises sectors 9, 10, 11 and 12 of a member card, in that order. With strFlag True,
        ' each sector loads dev_loadkey_Factory's key and uses the routines that rewrite the
        ' trailer. With False, it first refuses a card whose block 36 text matches an active
        ' member, then uses m1_load_keyA and the _Old routines. Any failed step beeps and returns
        ' False, and sectors already done stay written.
        Dim initPartA_stValue As Boolean = False
        Dim initPartB_stValue As Boolean = False
        Dim initPart1_stValue As Boolean = False
        Dim initPart2_stValue As Boolean = False
        Dim stValue As String
        Dim stValue2 As String = String.Empty
        Dim card As String = ""
        '注意：代码写完一定要把卡测试能否能到达最终状态！！！！！！！！！！！！！！！！！！
        card = m1_getCarNo()
        If card = "-1" Then
            Return False
        End If
        '检查操作的卡号是否已注册，已注册则为废卡，不能进行初始化
        stValue2 = String.Empty
        ' Only the False path consults the database. The first 11 characters of block 36 are taken
        ' as the card number and checked against this company's members whose state is not 作废.
        If Not strFlag Then
            Try
                ' When the read fails, rf_ReadText shows its own dialog and returns "-1". That
                ' text is shorter than 11 characters, so the lookup below is skipped rather than
                ' treated as an error.
                stValue2 = rf_ReadText(36).ToString.Trim
                '卡号校验检查
                If stValue2.Trim.Length >= 11 Then
                    ' SqlText doubles any quote in the card text before it goes into the literal,
                    ' while gPara.gstrSSTCODE is inserted as it stands.
                    stValue = "select count(*) from tb_card_member with(nolock) where fcmpno='" + gPara.gstrSSTCODE.Trim + "' and fmcardno='" + SqlText(stValue2.Substring(0, 11)) + "' and fstate<>'作废'"
                    ' GetScalar's result is compared with 0 through implicit conversion, and any
                    ' non-zero count stops initialisation.
                    If GetScalar(stValue) <> 0 Then
                        MsgBox("该卡在系统中已存在,请先作废!", MsgBoxStyle.Critical, "系统提示")
                        Return False
                    End If
                End If
            Catch ex As Exception
                ' Any exception from the card read or the query lands here with a generic dialog,
                ' and the exception details are not shown.
                MsgBox("该卡已经在系统中做过发卡操作或卡状态有误,请检查!", MsgBoxStyle.Exclamation, "系统提示")
                Return False
            End Try
        End If
        '第一个扇区
        keyMode = 0
        ' keyMode was set to 0 just before this, so every key load and authentication for the four
        ' sectors below passes mode 0.
        secNo = 9
        If strFlag Then
            If Not dev_loadkey_Factory() Then
                dev_beep(erroBeepTime)
                Return False
            End If
            If Not m1_authentic() Then
                dev_beep(erroBeepTime)
                Return False
            End If
            If Not m1_initPart1() Then
                dev_beep(erroBeepTime)
                m1_Halt()
                Return False
            End If
            ' Halting after each sector means the next m1_getCarNo must select the card afresh
            ' before the following sector's key load.
            m1_Halt()
            initPartA_stValue = True
        Else
            If Not m1_load_keyA() Then
                dev_beep(erroBeepTime)
                Return False
            End If
            If Not m1_authentic() Then
                dev_beep(erroBeepTime)
                Return False
            End If
            If Not m1_initPart1_Old() Then
                dev_beep(erroBeepTime)
                m1_Halt()
                Return False
            End If
            m1_Halt()
            initPartA_stValue = True
        End If
        '第二个扇区
        card = m1_getCarNo()
        ' If the card left the field between sectors, the function returns False here with the
        ' earlier sectors already initialised.
        If card = "-1" Then Return False
        secNo = 10
        If strFlag Then
            If Not dev_loadkey_Factory() Then
                dev_beep(erroBeepTime)
                Return False
            End If
            If Not m1_authentic() Then
                dev_beep(erroBeepTime)
                Return False
            End If
            If Not m1_initPart1() Then
                dev_beep(erroBeepTime)
                m1_Halt()
                Return False
            End If
            m1_Halt()
            initPartB_stValue = True
        Else
            If Not m1_load_keyA() Then
                dev_beep(erroBeepTime)
                Return False
            End If
            '验证密码A
            If Not m1_authentic() Then
                dev_beep(erroBeepTime)
                Return False
            End If
            If Not m1_initPart1_Old() Then
                dev_beep(erroBeepTime)
                m1_Halt()
                Return False
            End If
            m1_Halt()
            initPartB_stValue = True
        End If
        '第三个扇区
        card = m1_getCarNo()
        If card = "-1" Then Return False
        secNo = 11
        If strFlag Then
            If Not dev_loadkey_Factory() Then
                dev_beep(erroBeepTime)
                Return False
            End If
            If Not m1_authentic() Then
                dev_beep(erroBeepTime)
                Return False
            End If
            If Not m1_initPart2() Then
                dev_beep(erroBeepTime)
                m1_Halt()
                Return False
            End If
            m1_Halt()
            initPart1_stValue = True
        Else
            If Not m1_load_keyA() Then
                dev_beep(erroBeepTime)
                Return False
            End If
            '验证密码A
            If Not m1_authentic() Then
                dev_beep(erroBeepTime)
                Return False
            End If
            If Not m1_initPart2_Old() Then
                dev_beep(erroBeepTime)
                m1_Halt()
                Return False
            End If
            m1_Halt()
            initPart1_stValue = True
        End If
        '第四各扇区
        card = m1_getCarNo()
        If card = "-1" Then Return False
        secNo = 12
        If strFlag Then
            If Not dev_loadkey_Factory() Then
                dev_beep(erroBeepTime)
                Return False
            End If
            If Not m1_authentic() Then
                dev_beep(erroBeepTime)
                Return False
            End If
            If Not m1_initPart3() Then
                dev_beep(erroBeepTime)
                m1_Halt()
                Return False
            End If
            m1_Halt()
            initPart2_stValue = True
        Else
            If Not m1_load_keyA() Then
                dev_beep(erroBeepTime)
                Return False
            End If
            '验证密码A
            If Not m1_authentic() Then
                dev_beep(erroBeepTime)
                Return False
            End If
            If Not m1_initPart3_Old() Then
                dev_beep(erroBeepTime)
                m1_Halt()
                Return False
            End If
            m1_Halt()
            initPart2_stValue = True
        End If
        ' Every failure above returns early, so reaching this point means all four flags are True.
        If initPartA_stValue And initPartB_stValue And initPart1_stValue And initPart2_stValue Then
            Return True
        Else : Return False
        End If
    End Function
    ' 初始化战友卡
    Public Function m1_init_CSH() As Boolean
        ' Follows the same sector order as the False branch of m1_init: a key from m1_load_keyA,
        ' then m1_initPart1_Old for sectors 9 and 10, m1_initPart2_Old for 11 and m1_initPart3_Old
        ' for 12. It skips the database check for an existing member.
        Dim initPartA_stValue As Boolean = False
        Dim initPartB_stValue As Boolean = False
        Dim initPart1_stValue As Boolean = False
        Dim initPart2_stValue As Boolean = False
        Dim stValue2 As String = String.Empty
        Dim card As String = ""
        '注意：代码写完一定要把卡测试能否能到达最终状态！！！！！！！！！！！！！！！！！！
        card = m1_getCarNo()
        If card = "-1" Then
            Return False
        End If
        keyMode = 0
        secNo = 9
        If Not m1_load_keyA() Then
            dev_beep(erroBeepTime)
            Return False
        End If
        If Not m1_authentic() Then
            dev_beep(erroBeepTime)
            Return False
        End If
        If Not m1_initPart1_Old() Then
            dev_beep(erroBeepTime)
            m1_Halt()
            Return False
        End If
        m1_Halt()
        initPartA_stValue = True
        card = m1_getCarNo()
        If card = "-1" Then Return False
        secNo = 10
        If Not m1_load_keyA() Then
            dev_beep(erroBeepTime)
            Return False
        End If
        '验证密码A
        If Not m1_authentic() Then
            dev_beep(erroBeepTime)
            Return False
        End If
        If Not m1_initPart1_Old() Then
            dev_beep(erroBeepTime)
            m1_Halt()
            Return False
        End If
        m1_Halt()
        initPartB_stValue = True
        card = m1_getCarNo()
        If card = "-1" Then Return False
        secNo = 11
        If Not m1_load_keyA() Then
            dev_beep(erroBeepTime)
            Return False
        End If
        '验证密码A
        If Not m1_authentic() Then
            dev_beep(erroBeepTime)
            Return False
        End If
        If Not m1_initPart2_Old() Then
            dev_beep(erroBeepTime)
            m1_Halt()
            Return False
        End If
        m1_Halt()
        initPart1_stValue = True
        card = m1_getCarNo()
        If card = "-1" Then Return False
        secNo = 12
        If Not m1_load_keyA() Then
            dev_beep(erroBeepTime)
            Return False
        End If
        '验证密码A
        If Not m1_authentic() Then
            dev_beep(erroBeepTime)
            Return False
        End If
        If Not m1_initPart3_Old() Then
            dev_beep(erroBeepTime)
            m1_Halt()
            Return False
        End If
        m1_Halt()
        initPart2_stValue = True
        If initPartA_stValue And initPartB_stValue And initPart1_stValue And initPart2_stValue Then
            Return True
        Else : Return False
        End If
    End Function
    ''''函数功能描述:写入客户信息,本功能只适合会员卡
    Public Function rf_WriteText(ByVal IntBlock As Short, ByVal strValue As String) As Boolean
        ' Checks that a card answers, then maps the block to its sector with the same ranges as
        ' rf_ReadText. It loads the key through m1_load_keyA under the current keyMode,
        ' authenticates and writes the text. Failures return False without any dialog, and a block
        ' outside the ranges, such as 39, returns False before a key is loaded.
        Dim stIcNo As String = ""
        Dim blockNo As Short = 0
        stIcNo = m1_getCarNo()
        If stIcNo = "-1" Then
            Return False
        End If
        '密码选择
        If IntBlock >= 36 And IntBlock <= 38 Then
            secNo = 9
        ElseIf IntBlock >= 40 And IntBlock <= 42 Then
            secNo = 10
        ElseIf IntBlock >= 44 And IntBlock <= 46 Then
            secNo = 11
        ElseIf IntBlock >= 48 And IntBlock <= 50 Then
            secNo = 12
        Else
            Return False
        End If
        '加载安全码
        If Not m1_load_keyA() Then
            m1_Halt()
            Return False
        End If
        '验证密码
        If Not m1_authentic() Then
            m1_Halt()
            Return False
        End If
        '1写入客户手机
        blockNo = Convert.ToInt16(IntBlock)
        ' The trimmed value is passed on, and m1_writeText turns an all-blank value into two
        ' spaces.
        If Not m1_writeText(blockNo, strValue.Trim) Then
            Return False
        End If
        Return True
    End Function
    '初始化远东IC卡设备
    Dim RDicdev As Integer = -1
    ''' <summary>
    ''' Status value filled by get_status's ByRef parameter in rd_status and rd_Prepar.
    ''' </summary>
    Dim RDstatus As Integer = 0
    Dim RDPort As Integer = 0
    Dim RDBtl As Integer = 0
    ''' <summary>
    ''' Read and write access to the contact reader handle. Setting it to -1 makes rd_init or
    ''' rd_Prepar open a new handle on their next call.
    ''' </summary>
    Property rd_icdev() As Integer
        Get
            Return RDicdev
        End Get
        Set(ByVal Value As Integer)
            RDicdev = Value
        End Set
    End Property
    ''' <summary>
    ''' Opens the contact reader only while RDicdev is negative. A failed open calls rd_exit, which
    ''' for a negative handle only beeps and returns False.
    ''' </summary>
    Public Function rd_init(ByVal Port As Integer, ByVal Btl As Integer) As Boolean
        If RDicdev < 0 Then
            RDicdev = ic_init(Port, Btl)
        End If
        If RDicdev < 0 Then
            rd_exit()
            Return False
        Else : Return True
        End If
    End Function
    ''' <summary>
    ''' Passes beeptime to dv_beep, whose time parameter is Short. A value above 32767 would
    ''' overflow in that narrowing.
    ''' </summary>
    Public Function rd_beep(ByVal beeptime As Integer)
        Return dv_beep(RDicdev, beeptime)
    End Function
    ''' <summary>
    ''' Reads the device status into RDstatus. A negative result closes the reader through rd_exit.
    ''' </summary>
    Public Function rd_status() As Boolean
        '检查设备状态
        rd = get_status(RDicdev, RDstatus)
        If rd < 0 Then
            rd_exit()
            Return False
        Else : Return True
        End If
    End Function
    '不带密码4428
    Public Function rd_chk4428() As Boolean
        '检查设备状态
        rd = chk_4428(RDicdev)
        ' Any non-zero result from chk_4428 counts as False, and the reader stays open in that
        ' case.
        If rd <> 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    '设置cp卡
    Public Function rd_setsc_md(ByVal Mode As Integer) As Boolean
        '设置cp卡掉电保存
        rd = setsc_md(RDicdev, 1)
        ' setsc_md was just called with mode 1, the same setting rd_Prepar applies. A failure
        ' closes the reader.
        If rd <> 0 Then
            rd_exit()
            Return False

        Else : Return True
        End If
    End Function
    '退出时关闭串口通讯
    Public Function rd_exit() As Boolean
        ' Closes only when RDicdev is above 0, and resets it to -1 on success so a later rd_init
        ' or rd_Prepar opens a fresh handle. If ic_exit fails, the handle is kept and a dialog
        ' asks for a restart. With no open handle it calls rd_beep, which passes that handle to
        ' dv_beep.
        If RDicdev > 0 Then
            rd = ic_exit(RDicdev)
            If rd <> 0 Then
                MsgBox("IC卡系统出错,请重新启动IC卡程序!", MsgBoxStyle.Critical, "系统提示")
                Return False
            Else
                rd = -1
                RDicdev = -1
                Return True
            End If

        Else : rd = rd_beep(erroBeepTime)
            Return False
        End If
    End Function
    '读4428
    Public Function rd_srd4428(ByVal offset As Integer, ByVal length As Integer, ByVal data As String, Optional ByVal strType As String = "") As Boolean
        ' data is ByVal, so the space-filled buffer stays inside this call and only the Boolean
        ' status reaches the caller. A failed read shows a dialog when strType is given and closes
        ' the reader in either case.
        data = Space(length)
        rd = srd_4428(RDicdev, offset, length, data)
        If rd <> 0 Then
            If strType.Trim <> "" Then
                MsgBox("IC卡读取" & strType & "出错!", MsgBoxStyle.Critical, "系统提示")
            End If
            rd_exit()
            Return False
        End If
        Return True
    End Function
    '读4428
    Public Function rd_GetDataRd4428(ByVal offset As Integer, ByVal length As Integer, ByVal data As String, Optional ByVal strType As String = "")
        ' Replaces data with a buffer of length spaces, reads length bytes from offset into it,
        ' and returns it as Object. On failure it returns Nothing after the optional dialog and
        ' after closing the reader; whatever the caller passed as data is never used.
        data = Space(length)
        rd = srd_4428(RDicdev, offset, length, data)
        If rd <> 0 Then
            If strType.Trim <> "" Then
                MsgBox("IC卡读取" & strType & "出错!", MsgBoxStyle.Critical, "系统提示")
            End If
            rd_exit()
            Return Nothing
        End If
        Return data
    End Function
    '读4442
    Public Function rd_GetDataRd4442(ByVal offset As Integer, ByVal length As Integer, ByVal data As String, Optional ByVal strType As String = "")
        ' Same as rd_GetDataRd4428, but reads through srd_4442.
        data = Space(length)
        rd = srd_4442(RDicdev, offset, length, data)
        If rd <> 0 Then
            If strType.Trim <> "" Then
                MsgBox("IC卡读取" & strType & "出错!", MsgBoxStyle.Critical, "系统提示")
            End If
            rd_exit()
            Return Nothing
        End If
        Return data
    End Function
    '4428密码校验
    Public Function rd_csc4428(ByVal pass As String) As Boolean
        '写密码校验
        rd = csc_4428(RDicdev, 2, pass)
        ' Verifies a two-character 4428 password. A mismatch returns False and leaves the reader
        ' open.
        If rd <> 0 Then
            Return False
        Else : Return True
        End If
    End Function
    '写4428
    Public Function rd_swr4428(ByVal PassWord As String, ByVal offset As Short, ByVal length As Short, ByVal data As String, Optional ByVal strType As String = "") As Boolean
        '写密码校验
        rd = csc_4428(RDicdev, 2, PassWord)
        ' A failed password check returns without closing the reader, while a failed write below
        ' does close it.
        If rd <> 0 Then
            MsgBox("IC卡写密码校验错误!", MsgBoxStyle.Critical, "系统提示")
            Return False
        End If
        '对4428写
        rd = swr_4428(RDicdev, offset, length, data)
        If rd <> 0 Then
            If strType.Trim <> "" Then
                MsgBox("IC卡写入" & strType & "出错!", MsgBoxStyle.Critical, "系统提示")
            End If
            rd_exit()
            Return False
        Else : Return True
        End If
    End Function
    '写4442
    Public Function rd_swr4442(ByVal PassWord As String, ByVal offset As Short, ByVal length As Short, ByVal data As String, Optional ByVal strType As String = "") As Boolean
        '写密码校验
        rd = csc_4442(RDicdev, 3, PassWord)
        ' 4442 passwords are three characters, so le is 3 here against 2 on the 4428 path.
        If rd <> 0 Then
            MsgBox("IC卡写密码校验错误!", MsgBoxStyle.Critical, "系统提示")
            Return False
        End If
        '对4442写
        rd = swr_4442(RDicdev, offset, length, data)
        If rd <> 0 Then
            If strType.Trim <> "" Then
                MsgBox("IC卡写入" & strType & "出错!", MsgBoxStyle.Critical, "系统提示")
            End If
            rd_exit()
            Return False
        Else : Return True
        End If
    End Function
    ''' <summary>
    ''' Replaces the 4428 password with newpass, two characters long, and closes the reader on
    ''' failure. In the init routines this call only comes after csc_4428 has accepted the old
    ''' password.
    ''' </summary>
    Public Function rd_wsc4428(ByVal newpass As String) As Boolean
        '修改密码
        rd = wsc_4428(RDicdev, 2, newpass)
        If rd <> 0 Then
            rd_exit()
            Return False
        Else : Return True
        End If
    End Function
    '''<summary>
    '''         清除卡内所有内容、密码初始化，用于生产厂家检测IC卡或出厂重新设置。
    '''返回值：True/False
    '''         密码为高位在前，低位在后
    '''         先检查密码写入情况，然后清除卡内所有信息，
    '''最后初始化会员卡标识PP(true)
    '''</summary>
    '''<remarks>
    '''参数：密码是4位，初始密码为FFFF
    '''</remarks>
    Public Function rd_initIC_CSH(Optional ByVal initPass As String = "") As Boolean
        ' Resets a 4428 card for reuse. Either way, the area from address 27 up is filled with
        ' 0xFF bytes and the flag text strValue is written at address 222. Unlike rd_initIC, the
        ' branch for a card that already accepts cpz reads the card number but does not check it
        ' against tb_card_member.
        Dim kzq_add As Integer = 27 'IC卡开始写入地址
        Dim cpz As String = "PP" '默认新卡标识符
        Const icdm_add As Integer = 27 'IC卡地址代码存放的地址
        Const bz_add As Integer = 222 '卡片内标志存放地址
        Dim strValue As String = "2" '卡片内默认值
        Dim stIcNo As String = String.Empty '卡号
        ' cpz is tried first as the card password. If the card accepts it, the card counts as new
        ' and the Else branch runs; otherwise initPass must supply the old password.
        rd = csc_4428(RDicdev, 2, cpz)
        '查看密码是否正确
        If rd <> 0 Then
            '密码不正确，通过密码是否为空判断是否IC卡为老卡
            If initPass.Trim.Length = 0 Then
                MsgBox("初始密码不能为空!", MsgBoxStyle.Critical, "系统提示")
                Return False
            End If
            '密码位数控制在4位
            If initPass.Trim.Length <> 4 Then
                MsgBox("初始密码位数为4位,请确认!", MsgBoxStyle.Critical, "系统提示")
                Return False
            End If
            Dim strKl1, strKl2 As String
            strKl1 = ""
            strKl2 = ""
            '转化密码
            Try
                ' Each pair of hex digits becomes a decimal string and then one character. For
                ' example, initPass "0A1F" gives "10" and "31", so Chr(10) & Chr(31) is sent.
                ' Non-hex digits throw and end in the error dialog above.
                strKl1 = Convert.ToString(Convert.ToInt32(initPass.Substring(0, 2), 16), 10)
                strKl2 = Convert.ToString(Convert.ToInt32(initPass.Substring(2, 2), 16), 10)
            Catch ex As Exception
                MsgBox("初始密码输入错误,请确认!", MsgBoxStyle.Critical, "系统提示")
                Return False
            End Try

            rd = csc_4428(RDicdev, 2, Chr(CInt(strKl1)) & Chr(CInt(strKl2)))
            If rd <> 0 Then
                MsgBox("密码错误!", MsgBoxStyle.Critical, "系统提示")
                Return False
            End If
            ' Once the old password is accepted, it is replaced with cpz, so the next run of this
            ' routine on the same card takes the other branch.
            rd = wsc_4428(RDicdev, 2, cpz)
            If rd <> 0 Then
                MsgBox("修改密码失败!", MsgBoxStyle.Critical, "系统提示")
                Return False
            End If
            '修改密码成功
            '再次初始化IC卡
            Do While kzq_add <= 1019
                '初始化IC卡
                rd = swr_4428(RDicdev, kzq_add, 2, Chr(&HFF) & Chr(&HFF))
                ' The loop writes two 0xFF bytes at each address 27, 29, ..., 1019, which makes
                ' 497 writes covering 27 to 1020. It keeps going after a failed write, so rd
                ' afterwards holds the status of the last write only.
                kzq_add += 2
            Loop
            If rd <> 0 Then
                MsgBox("初始化IC卡失败!", MsgBoxStyle.Critical, "系统提示")
                rd_exit()
                Return False
            End If
            '初始化IC卡结束
            '写入IC卡标志
            rd = swr_4428(RDicdev, bz_add, 2, strValue)
            If rd <> 0 Then
                MsgBox("IC卡写入标志失败!", MsgBoxStyle.Critical, "系统提示")
                rd_exit()
                Return False
            End If
            '通过标志判断成功
            rd = dv_beep(RDicdev, okBeepTime)
            Return True

        Else
            '密码正确说明为新卡，新卡要判断是否为会员卡
            '检查是否是会员卡
            stIcNo = Space(11)
            ' Reads 11 characters from address 27 into stIcNo, which was set to 11 spaces just
            ' before.
            rd = srd_4428(RDicdev, kzq_add, 11, stIcNo)
            If rd <> 0 Then
                MsgBox("读取IC卡卡号失败!", MsgBoxStyle.Critical, "系统提示")
                rd_exit()
                Return False
            End If
            '卡密码错误，由初始状态修改为已启用状态
            Dim strs As String
            Dim i As Integer
            ' strs starts with one 0xFF character and the loop adds one for each value from 27 to
            ' 1019, 993 more, for 994 characters in all. The write below asks for 993 bytes from
            ' address 27.
            strs = Chr(&HFF)
            For i = 27 To 1019
                '初始化IC卡
                strs = strs + Chr(&HFF)
            Next
            rd = swr_4428(RDicdev, kzq_add, 993, strs)
            If rd <> 0 Then
                MsgBox("初始化IC卡失败!", MsgBoxStyle.Critical, "系统提示")
                rd_exit()
                Return False
            End If
            '写入IC卡标志
            rd = swr_4428(RDicdev, bz_add, 2, strValue)
            If rd <> 0 Then
                MsgBox("IC卡写入标志失败!", MsgBoxStyle.Critical, "系统提示")
                rd_exit()
                Return False
            End If
            '通过标志判断成功
            rd = dv_beep(RDicdev, okBeepTime)
            Return True
        End If
    End Function
    ''' <summary>
    ''' 4442 version of rd_initIC_CSH. The old password is three characters built from a
    ''' six-hex-digit initPass, the filled area starts at address 33, and a one-character flag goes
    ''' to address 199.
    ''' </summary>
    Public Function rd_initIC_CSH4442(Optional ByVal initPass As String = "") As Boolean
        Dim kzq_add As Integer = 33 'IC卡开始写入地址
        Dim cpz As String = "PP" '默认新卡标识符
        Const icdm_add As Integer = 33 'IC卡地址代码存放的地址
        Const bz_add As Integer = 199 '卡片内标志存放地址
        Dim strValue As String = "2" '卡片内默认值
        Dim stIcNo As String = String.Empty '卡号
        rd = csc_4442(RDicdev, 3, cpz)
        '查看密码是否正确
        If rd <> 0 Then
            '密码不正确，通过密码是否为空判断是否IC卡为老卡
            If initPass.Trim.Length = 0 Then
                MsgBox("初始密码不能为空!", MsgBoxStyle.Critical, "系统提示")
                Return False
            End If
            '密码位数控制在6位
            If initPass.Trim.Length <> 6 Then
                MsgBox("初始密码位数为6位,请确认!", MsgBoxStyle.Critical, "系统提示")
                Return False
            End If
            Dim strKl1, strKl2, strKl3 As String
            strKl1 = ""
            strKl2 = ""
            strKl3 = ""
            '转化密码
            Try
                strKl1 = Convert.ToString(Convert.ToInt32(initPass.Substring(0, 2), 16), 10)
                strKl2 = Convert.ToString(Convert.ToInt32(initPass.Substring(2, 2), 16), 10)
                strKl3 = Convert.ToString(Convert.ToInt32(initPass.Substring(4, 2), 16), 10)
            Catch ex As Exception
                MsgBox("初始密码输入错误,请确认!", MsgBoxStyle.Critical, "系统提示")
                Return False
            End Try

            ' For example, initPass "0A1F2B" becomes Chr(10) & Chr(31) & Chr(43).
            rd = csc_4442(RDicdev, 3, Chr(CInt(strKl1)) & Chr(CInt(strKl2)) & Chr(CInt(strKl3)))
            If rd <> 0 Then
                MsgBox("密码错误!", MsgBoxStyle.Critical, "系统提示")
                Return False
            End If
            rd = wsc_4442(RDicdev, 3, cpz)
            If rd <> 0 Then
                MsgBox("修改密码失败!", MsgBoxStyle.Critical, "系统提示")
                Return False
            End If
            '修改密码成功
            '再次初始化IC卡
            Do While kzq_add <= 200
                '初始化IC卡
                rd = swr_4442(RDicdev, kzq_add, 2, Chr(&HFF) & Chr(&HFF))
                ' Writes at 33, 35, ..., 199, which is 84 writes of two bytes covering 33 to 200.
                ' Only the last write's status reaches the check below.
                kzq_add += 2
            Loop
            If rd <> 0 Then
                MsgBox("初始化IC卡失败!", MsgBoxStyle.Critical, "系统提示")
                rd_exit()
                Return False
            End If
            '初始化IC卡结束
            '写入IC卡标志
            rd = swr_4442(RDicdev, bz_add, 1, strValue)
            If rd <> 0 Then
                MsgBox("IC卡写入标志失败!", MsgBoxStyle.Critical, "系统提示")
                rd_exit()
                Return False
            End If
            '通过标志判断成功
            rd = dv_beep(RDicdev, okBeepTime)
            Return True

        Else
            '密码正确说明为新卡，新卡要判断是否为会员卡
            '检查是否是会员卡
            stIcNo = Space(11)
            rd = srd_4442(RDicdev, kzq_add, 11, stIcNo)
            If rd <> 0 Then
                MsgBox("读取IC卡卡号失败!", MsgBoxStyle.Critical, "系统提示")
                rd_exit()
                Return False
            End If
            '卡密码错误，由初始状态修改为已启用状态
            Dim strs As String
            Dim i As Integer
            ' One starting character plus 168 from the loop (33 to 200) gives 169 characters. The
            ' write asks for 168 bytes from address 33.
            strs = Chr(&HFF)
            For i = 33 To 200
                '初始化IC卡
                strs = strs + Chr(&HFF)
            Next
            rd = swr_4442(RDicdev, kzq_add, 168, strs)
            If rd <> 0 Then
                MsgBox("初始化IC卡失败!", MsgBoxStyle.Critical, "系统提示")
                rd_exit()
                Return False
            End If
            '写入IC卡标志
            rd = swr_4442(RDicdev, bz_add, 1, strValue)
            If rd <> 0 Then
                MsgBox("IC卡写入标志失败!", MsgBoxStyle.Critical, "系统提示")
                rd_exit()
                Return False
            End If
            '通过标志判断成功
            rd = dv_beep(RDicdev, okBeepTime)
            Return True
        End If
    End Function
    '''<summary>
    '''检查是否是会员卡
    '''本卡是否是刚生产状态，即卡片初始化状态，进行初始化
    '''不进行密码更改
    '''进行初始化时，查看是否为已注册过的卡，如已注册的卡返回结果为False
    '''</summary>
    '''<returns>返回：True/False</returns>
    Public Function rd_initIC(Optional ByVal initPass As String = "") As Boolean
        ' Same two branches as rd_initIC_CSH, with one added rule for a card that already accepts
        ' cpz. The 11 characters at address 27 are looked up among this company's members, and a
        ' match not in state 作废 stops initialisation before anything is overwritten.
        Dim kzq_add As Integer = 27 'IC卡开始写入地址
        Dim cpz As String = "PP" '默认新卡标识符
        Const icdm_add As Integer = 27 'IC卡地址代码存放的地址
        Const bz_add As Integer = 222 '卡片内标志存放地址
        Dim strValue As String = "2" '卡片内默认值
        Dim stIcNo As String = String.Empty '卡号
        Dim strSql As String
        rd = csc_4428(RDicdev, 2, cpz)
        '查看密码是否正确
        If rd <> 0 Then
            '密码不正确，通过密码是否为空判断是否IC卡为老卡
            If initPass.Trim.Length = 0 Then
                MsgBox("初始密码不能为空!", MsgBoxStyle.Critical, "系统提示")
                Return False
            End If
            '密码位数控制在4位
            If initPass.Trim.Length <> 4 Then
                MsgBox("初始密码位数为4位,请确认!", MsgBoxStyle.Critical, "系统提示")
                Return False
            End If
            Dim strKl1, strKl2 As String
            strKl1 = ""
            strKl2 = ""
            '转化密码
            Try
                strKl1 = Convert.ToString(Convert.ToInt32(initPass.Substring(0, 2), 16), 10)
                strKl2 = Convert.ToString(Convert.ToInt32(initPass.Substring(2, 2), 16), 10)
            Catch ex As Exception
                MsgBox("初始密码输入错误,请确认!", MsgBoxStyle.Critical, "系统提示")
                Return False
            End Try

            rd = csc_4428(RDicdev, 2, Chr(CInt(strKl1)) & Chr(CInt(strKl2)))
            If rd <> 0 Then
                MsgBox("密码错误!", MsgBoxStyle.Critical, "系统提示")
                Return False
            End If
            rd = wsc_4428(RDicdev, 2, cpz)
            If rd <> 0 Then
                MsgBox("修改密码失败!", MsgBoxStyle.Critical, "系统提示")
                Return False
            End If
            '修改密码成功
            '再次初始化IC卡
            Do While kzq_add <= 1019
                '初始化IC卡
                rd = swr_4428(RDicdev, kzq_add, 2, Chr(&HFF) & Chr(&HFF))
                kzq_add += 2
            Loop
            If rd <> 0 Then
                MsgBox("初始化IC卡失败!", MsgBoxStyle.Critical, "系统提示")
                rd_exit()
                Return False
            End If
            '初始化IC卡结束
            '写入IC卡标志
            rd = swr_4428(RDicdev, bz_add, 2, strValue)
            If rd <> 0 Then
                MsgBox("IC卡写入标志失败!", MsgBoxStyle.Critical, "系统提示")
                rd_exit()
                Return False
            End If
            '通过标志判断成功
            rd = dv_beep(RDicdev, okBeepTime)
            Return True

        Else
            '密码正确说明为新卡，新卡要判断是否为会员卡
            '检查是否是会员卡
            stIcNo = Space(11)
            rd = srd_4428(RDicdev, kzq_add, 11, stIcNo)
            If rd <> 0 Then
                MsgBox("读取IC卡卡号失败!", MsgBoxStyle.Critical, "系统提示")
                rd_exit()
                Return False
            End If
            '检查是否存在
            strSql = "select count(*) from Tb_card_member with(nolock) where fcmpno='" + gPara.gstrSSTCODE.Trim + "' and " & vbCrLf
            ' stIcNo passes through SqlText, so a quote character read from the card cannot end
            ' the literal early.
            strSql += "Fmcardno='" + SqlText(stIcNo) + "' and fstate<>'作废'"
            ' A count above 0 means an existing active member, and the card is left untouched.
            If GetScalar(strSql) > 0 Then
                MsgBox("该卡在系统中已存在,请先作废!", MsgBoxStyle.Critical, "系统提示")
                Return False
            End If
            '卡密码错误，由初始状态修改为已启用状态
            Dim strs As String
            Dim i As Integer
            strs = Chr(&HFF)
            For i = 27 To 1019
                '初始化IC卡
                strs = strs + Chr(&HFF)
            Next
            rd = swr_4428(RDicdev, kzq_add, 993, strs)
            If rd <> 0 Then
                MsgBox("初始化IC卡失败!", MsgBoxStyle.Critical, "系统提示")
                rd_exit()
                Return False
            End If
            '写入IC卡标志
            rd = swr_4428(RDicdev, bz_add, 2, strValue)
            If rd <> 0 Then
                MsgBox("IC卡写入标志失败!", MsgBoxStyle.Critical, "系统提示")
                rd_exit()
                Return False
            End If
            '通过标志判断成功
            rd = dv_beep(RDicdev, okBeepTime)
            Return True
        End If
    End Function
    ''' <summary>
    ''' 4442 version of rd_initIC. It uses a six-hex-digit old password, fills from address 33,
    ''' writes the flag at 199, and runs the same tb_card_member check on the 11 characters at
    ''' address 33.
    ''' </summary>
    Public Function rd_initIC_4442(Optional ByVal initPass As String = "") As Boolean
        Dim kzq_add As Integer = 33 'IC卡开始写入地址
        Dim cpz As String = "PP" '默认新卡标识符
        Const icdm_add As Integer = 33 'IC卡地址代码存放的地址
        Const bz_add As Integer = 199 '卡片内标志存放地址
        Dim strValue As String = "2" '卡片内默认值
        Dim stIcNo As String = String.Empty '卡号
        Dim strSql As String
        rd = csc_4442(RDicdev, 3, cpz)
        '查看密码是否正确
        If rd <> 0 Then
            '密码不正确，通过密码是否为空判断是否IC卡为老卡
            If initPass.Trim.Length = 0 Then
                MsgBox("初始密码不能为空!", MsgBoxStyle.Critical, "系统提示")
                Return False
            End If
            '密码位数控制在6位
            If initPass.Trim.Length <> 6 Then
                MsgBox("初始密码位数为6位,请确认!", MsgBoxStyle.Critical, "系统提示")
                Return False
            End If
            Dim strKl1, strKl2, strKl3 As String
            strKl1 = ""
            strKl2 = ""
            strKl3 = ""
            '转化密码
            Try
                strKl1 = Convert.ToString(Convert.ToInt32(initPass.Substring(0, 2), 16), 10)
                strKl2 = Convert.ToString(Convert.ToInt32(initPass.Substring(2, 2), 16), 10)
                strKl3 = Convert.ToString(Convert.ToInt32(initPass.Substring(4, 2), 16), 10)
            Catch ex As Exception
                MsgBox("初始密码输入错误,请确认!", MsgBoxStyle.Critical, "系统提示")
                Return False
            End Try

            rd = csc_4442(RDicdev, 3, Chr(CInt(strKl1)) & Chr(CInt(strKl2)) & Chr(CInt(strKl3)))
            If rd <> 0 Then
                MsgBox("密码错误!", MsgBoxStyle.Critical, "系统提示")
                Return False
            End If
            rd = wsc_4442(RDicdev, 3, cpz)
            If rd <> 0 Then
                MsgBox("修改密码失败!", MsgBoxStyle.Critical, "系统提示")
                Return False
            End If
            '修改密码成功
            '再次初始化IC卡
            Do While kzq_add <= 200
                '初始化IC卡
                rd = swr_4442(RDicdev, kzq_add, 2, Chr(&HFF) & Chr(&HFF))
                kzq_add += 2
            Loop
            If rd <> 0 Then
                MsgBox("初始化IC卡失败!", MsgBoxStyle.Critical, "系统提示")
                rd_exit()
                Return False
            End If
            '初始化IC卡结束
            '写入IC卡标志
            rd = swr_4442(RDicdev, bz_add, 1, strValue)
            If rd <> 0 Then
                MsgBox("IC卡写入标志失败!", MsgBoxStyle.Critical, "系统提示")
                rd_exit()
                Return False
            End If
            '通过标志判断成功
            rd = dv_beep(RDicdev, okBeepTime)
            Return True

        Else
            '密码正确说明为新卡，新卡要判断是否为会员卡
            '检查是否是会员卡
            stIcNo = Space(11)
            rd = srd_4442(RDicdev, kzq_add, 11, stIcNo)
            If rd <> 0 Then
                MsgBox("读取IC卡卡号失败!", MsgBoxStyle.Critical, "系统提示")
                rd_exit()
                Return False
            End If
            '检查是否存在
            strSql = "select count(*) from Tb_card_member with(nolock) where fcmpno='" + gPara.gstrSSTCODE.Trim + "' and " & vbCrLf
            strSql += "Fmcardno='" + SqlText(stIcNo) + "' and fstate<>'作废'"
            If GetScalar(strSql) > 0 Then
                MsgBox("该卡在系统中已存在,请先作废!", MsgBoxStyle.Critical, "系统提示")
                Return False
            End If
            '卡密码错误，由初始状态修改为已启用状态
            Dim strs As String
            Dim i As Integer
            strs = Chr(&HFF)
            For i = 33 To 200
                '初始化IC卡
                strs = strs + Chr(&HFF)
            Next
            rd = swr_4442(RDicdev, kzq_add, 168, strs)
            If rd <> 0 Then
                MsgBox("初始化IC卡失败!", MsgBoxStyle.Critical, "系统提示")
                rd_exit()
                Return False
            End If
            '写入IC卡标志
            rd = swr_4442(RDicdev, bz_add, 1, strValue)
            If rd <> 0 Then
                MsgBox("IC卡写入标志失败!", MsgBoxStyle.Critical, "系统提示")
                rd_exit()
                Return False
            End If
            '通过标志判断成功
            rd = dv_beep(RDicdev, okBeepTime)
            Return True
        End If
    End Function
    ''' <summary>
    ''' Reads the port and baud from zdic.ick through GetIcinit and opens the contact reader with
    ''' rd_Prepar. The local RDPort and RDBtl shadow the module fields of the same names. Their
    ''' string values are converted to Integer implicitly, so a non-numeric entry throws
    ''' InvalidCastException here.
    ''' </summary>
    Public Function IcDevice_Prepare() As Boolean
        Dim RDPort, RDBtl As Integer
        Dim arrDevice As New ArrayList

        arrDevice = GetIcinit()
        If arrDevice Is Nothing Then
            MsgBox("获取端口和波特率失败", MsgBoxStyle.Exclamation, "系统提示")
            Return False
        End If
        ' The port arrives as text, such as "2" for a COM3 line or "888" for an LPT line.
        RDPort = arrDevice(0).ToString.Trim
        RDBtl = arrDevice(1).ToString.Trim
        If Not rd_Prepar(RDPort, RDBtl) Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Closes whichever reader is in use. PIcType "T" or "M" selects the contact reader; any other
    ''' value selects the RF reader, whose handle is reset to -1 so dev_init can open it again.
    ''' </summary>
    Public Sub rf_closeDevice()
        If PIcType = "T" Or PIcType = "M" Then
            rd_exit()
        Else
            rf_exit(_icdev)
            _icdev = -1
        End If
    End Sub
    '初始化远东IC卡设备
    Public Function rd_Prepar(ByVal Port As Integer, ByVal Btl As Integer) As Boolean
        ' Opens the contact reader if needed, switches it to setsc_md mode 1 and reads its status.
        ' Each failure shows a restart dialog and closes the reader, so True means all three steps
        ' passed.
        If RDicdev < 0 Then
            RDicdev = ic_init(Port, Btl)
        End If
        If RDicdev < 0 Then
            rd_exit()
            Return False
        End If
        'icdev>0时 通讯设备标识符，成功 不等于0，失败 等于0
        rd = setsc_md(RDicdev, 1)
        If rd <> 0 Then
            MsgBox("设置IC卡读写器出错,请重新启动系统!", MsgBoxStyle.Critical, "系统提示")
            rd_exit()
            Return False
        End If
        '检查设备状态
        rd = get_status(RDicdev, RDstatus)
        If rd < 0 Then
            MsgBox("检查IC端口状态出错,请重新启动系统!", MsgBoxStyle.Critical, "系统提示")
            rd_exit()
            Return False
        Else : Return True
        End If
    End Function
    '拼接到SQL文本中的值，单引号加倍
    Private Function SqlText(ByVal value As String) As String
        ' Doubling quotes lets the value sit inside a '...' SQL literal, so it's becomes it''s.
        ' Nothing is returned as Nothing, which concatenates as an empty string in the callers'
        ' SQL text.
        If value Is Nothing Then Return Nothing
        Return value.Replace("'", "''")
    End Function
    ''' <summary>
    '''检查是否注册过的卡
    ''' 检查输入的卡是否为已注册的卡注意：第12位是校验位
    ''' </summary>
    Public Function fun_checkiccode(ByVal strICKH As String) As Boolean
        ' A card number counts as registered when a tb_card_regist row of this company has it
        ' between Fbeginno and Fendno. That row's Fserial, upper-cased, must also equal
        ' getRegNo of company code + station name + "NorbeVex" + begin + "/" + end; for begin
        ' 1000 and end 1999 the tail is "NorbeVex1000/1999". Only the first matching row is
        ' checked. strICKH must be at least as long as PIcStart, because the message cuts that
        ' prefix off with Substring.
        Dim ds1 As DataSet
        Dim strregNo As String = ""
        Dim strBeginNo As String = ""
        Dim strEndNo As String = ""
        Dim strCmpNo As String = ""
        Dim stricno As String = ""
        Dim strSql As String = ""
        stricno = strICKH
        strSql = "select * from tb_card_regist where Fbeginno <='" + SqlText(stricno) + "' and Fendno>= '" + SqlText(stricno) + "' and fcmpno='" + gPara.gstrSSTCODE.Trim + "'"
        ds1 = GetDataset(strSql)
        If ds1.Tables(0).Rows.Count = 0 Then
            MsgBox("IC卡号 [" + stricno.Substring(PIcStart.Length) + "] 还没有在系统中注册!", MsgBoxStyle.Exclamation, "系统提示")
            Return False
        End If
        strBeginNo = ds1.Tables(0).Rows(0)("Fbeginno").ToString.Trim
        strEndNo = ds1.Tables(0).Rows(0)("Fendno").ToString.Trim
        strregNo = ds1.Tables(0).Rows(0)("Fserial").ToString.Trim.ToUpper
        strCmpNo = "" + gPara.gstrSSTCODE.ToString.Trim + "" + GetParaValue("维修站名称").ToString.Trim + "NorbeVex" + strBeginNo + "/" + strEndNo
        If strregNo <> getRegNo(strCmpNo) Then
            MsgBox("IC卡号 [" + stricno.Substring(PIcStart.Length) + "] 还没有在系统中注册!", MsgBoxStyle.Exclamation, "系统提示")
            Return False
        End If
        Return True
    End Function
    '得到ic卡设置，设置文件 zdic.ick
    Public Function GetIcinit() As ArrayList
        ' Reads at most two lines of zdic.ick from the application folder. The first line must
        ' contain COM or LPT, and for COM it must have a colon followed by the port text. The
        ' second line's part after the colon is returned untrimmed as the baud. A missing file, a
        ' blank line or a missing colon yields Nothing.
        Dim ReadIni As System.IO.StreamReader
        Dim IniFile As String = Application.StartupPath + "\zdic.ick"
        Dim limitData As String
        Dim strdata As String
        Dim itemList As New ArrayList
        '检查文件是否存在，并返回类型为BOOLEAM
        Dim bExist As Boolean = System.IO.File.Exists(IniFile)
        ' Returns before the reader is created, so there is no file to close on this path.
        If bExist = False Then Return Nothing
        ReadIni = New System.IO.StreamReader(IniFile)
        Try
            strdata = String.Empty
            '以字符表示端口号
            limitData = String.Empty
            strdata = ReadIni.ReadLine
            If strdata.Trim.Length = 0 Then Return Nothing
            If strdata.ToUpper.Contains("COM") Then
                ' For "Port: COM3", the part after the colon trimmed is "COM3" and the character
                ' at index 3 is "3". Option Strict Off lets "3" - 1 evaluate to 2, which is stored
                ' back as the text "2".
                limitData = strdata.Split(":")(1).Trim.Substring(3, 1) - 1
            ElseIf strdata.ToUpper.Contains("LPT") Then
                limitData = "888"
            Else
                Return Nothing
            End If
            itemList.Add(limitData)
            strdata = ReadIni.ReadLine
            ' ReadLine returns Nothing at end of file, so .Trim throws NullReferenceException. The
            ' Catch turns that into Nothing as well.
            If strdata.Trim.Length = 0 Then Return Nothing
            '返回波特率
            itemList.Add(strdata.Split(":")(1))
            Return itemList
        Catch ex As Exception
            Return Nothing
        Finally
            ' Finally runs after each Return inside the Try, so once the reader is opened it is
            ' closed on every path.
            ReadIni.Close()
        End Try
    End Function
    '初始卡销售剩余月数
    Public Function Fun_Sale_Package_Leave(ByVal strXsdh As String, Optional ByVal strCardno As String = "") As DataSet
        ' Works out what is left of each item line of sales order strXsdh after returns and
        ' consumption. It uses five fixed-name work tables, tb_temporary1 to tb_temporary5, which
        ' are dropped before and after. Only lines with a remaining quantity above 0 are returned.
        Dim ds1 As DataSet
        Dim strSql As String = ""
        Dim strSql1 As String = ""
        strXsdh = SqlText(strXsdh)
        strSql = " if exists(select * from sysobjects where name='tb_temporary1')" & vbCrLf
        strSql += " drop table tb_temporary1 " & vbCrLf
        strSql += " if exists(select * from sysobjects where name='tb_temporary2')" & vbCrLf
        strSql += " drop table tb_temporary2" & vbCrLf
        strSql += " if exists(select * from sysobjects where name='tb_temporary3')" & vbCrLf
        strSql += " drop table tb_temporary3" & vbCrLf
        strSql += " if exists(select * from sysobjects where name='tb_temporary4')" & vbCrLf
        strSql += " drop table tb_temporary4" & vbCrLf
        strSql += " if exists(select * from sysobjects where name='tb_temporary5')" & vbCrLf
        strSql += " drop table tb_temporary5" & vbCrLf

        strSql += " select sum(fqty) as fqty,fitemno,fpackno,fcalctype,fsetno into  tb_temporary1 from tb_card_returndetail  with(nolock) where forderno='" & strXsdh & "' group by fitemno,fpackno,fcalctype,fsetno" + vbCrLf
        strSql += " union" & vbCrLf
        strSql += " select sum(fqty) as fqty,fitemno,fpackno,fcalctype,fsetno from tb_card_consumedetail  with(nolock) where forderno='" & strXsdh & "' group by fitemno,fpackno,fcalctype,fsetno" + vbCrLf
        strSql += " select sum(fqty) as fqty,fitemno,fpackno,fcalctype,fsetno into tb_temporary4 from tb_temporary1  with(nolock) group by fitemno,fpackno,fcalctype,fsetno" + vbCrLf
        strSql += "  select forderno,fpackno,fitemno,fitemtype,fitemname,fprice,fqty,fbmoney,fdiscrate,fdiscmoney,famoney,fremark,fcmpno,fvalidlimit,flimitdate,flimittype,fvaliddays, " + vbCrLf
        ' strSql1 holds the order-line query with the company filter, and it is appended to strSql
        ' on the next line.
        strSql1 = " fcalctype,fsetno into tb_temporary2 from tb_card_orderdetail where   forderno='" & strXsdh & "' and fcmpno='" + gPara.gstrSSTCODE.Trim + " '" + vbCrLf
        strSql += strSql1
        ' tb_temporary3 keeps ordered minus used for each item, package, calculation type and set,
        ' so 10 ordered and 4 used gives 6. Lines where usage exceeds the order are dropped by the
        ' >=0 filter.
        strSql += " select a.fitemno,b.fqty-a.fqty as fqty,a.fpackno,b.fcalctype,b.fsetno into tb_temporary3 from tb_temporary4 a  with(nolock) left join tb_temporary2 b  with(nolock) on a.fitemno=b.fitemno" + vbCrLf
        strSql += " and a.fpackno=b.fpackno and a.fcalctype=b.fcalctype and a.fsetno=b.fsetno where b.fqty-a.fqty>=0" + vbCrLf
        ' isnull falls back to the order line's own quantity and amounts when no usage row
        ' matched, so untouched lines appear in full.
        strSql += " select isnull(a.fqty,b.fqty) as fqty,b.fpackno,b.fitemno,b.fitemtype,b.fitemname,b.fprice,b.fremark," + vbCrLf
        strSql += " (case when b.Fvalidlimit='F' then '否' else '是' end) as Fvalidlimit, (case when b.Fvalidlimit='F' then '' else convert(char(10),b.Flimitdate,120) end) as Flimitdate,b.flimittype,b.fvaliddays," + vbCrLf
        ' charindex(b.fitemtype,'积分')>0 holds when the item type occurs inside that text; for such
        ' lines the discount is 0 and the amount is price × remaining. Otherwise, price 100,
        ' remaining 2 and rate 10 give a discount of 20 and an amount of 180.
        strSql += " isnull(b.fprice*a.fqty,b.fbmoney) as fbmoney,(case when charindex(b.fitemtype,'积分')>0 then 0.00 else b.fdiscrate end) as fdiscrate," + vbCrLf
        strSql += " isnull((case when charindex(b.fitemtype,'积分')>0 then 0.00 else (b.fprice*a.fqty*b.fdiscrate)/100 end),b.fdiscmoney) as fdiscmoney," + vbCrLf
        strSql += " isnull((case when charindex(b.fitemtype,'积分')>0 then b.fprice*a.fqty else b.fprice*a.fqty-(b.fprice*a.fqty*b.fdiscrate)/100 end),b.famoney) as famoney,b.fcalctype,b.fsetno " + vbCrLf
        strSql += " into tb_temporary5 from tb_temporary2 b with(nolock) left join tb_temporary3 a  with(nolock)" + vbCrLf
        strSql += " on a.fitemno=b.fitemno" + vbCrLf
        strSql += " and a.fpackno=b.fpackno and a.fcalctype=b.fcalctype and a.fsetno=b.fsetno " + vbCrLf
        strSql += " where forderno='" & strXsdh & "'" + vbCrLf
        strSql += " select fpackno,fitemno,fitemtype,fitemname,fprice,fqty ,fbmoney,fdiscrate,fdiscmoney,famoney,fvalidlimit,flimitdate,flimittype,fvaliddays,fremark,fcalctype,fsetno from tb_temporary5 with(nolock) where fqty>0 " + vbCrLf
        ' All statements run as one batch. The select ... into statements return no rows, so the
        ' final select is what fills the DataSet.
        ds1 = GetDataset(strSql)
        strSql = " if exists(select * from sysobjects where name='tb_temporary1')" & vbCrLf
        strSql += " drop table tb_temporary1 " & vbCrLf
        strSql += " if exists(select * from sysobjects where name='tb_temporary2')" & vbCrLf
        strSql += " drop table tb_temporary2" & vbCrLf
        strSql += " if exists(select * from sysobjects where name='tb_temporary3')" & vbCrLf
        strSql += " drop table tb_temporary3" & vbCrLf
        strSql += "  if exists(select * from sysobjects where name='tb_temporary4')" & vbCrLf
        strSql += " drop table tb_temporary4" & vbCrLf
        strSql += "  if exists(select * from sysobjects where name='tb_temporary5')" & vbCrLf
        strSql += " drop table tb_temporary5"
        ' A second batch drops the work tables again, so the next call starts without them.
        ExecuteSQLCommand(strSql)
        Return ds1
    End Function
    Public Function IsSpacialControl(ByVal strBizType As String) As Boolean
        ' True when tb_card_spcontrol has a row for this business type and company with fiscontrol
        ' 'T'.
        Dim ds As DataSet
        Dim strSql As String = ""
        strBizType = SqlText(strBizType)
        strSql = " select * from Tb_card_spcontrol with(nolock) where fopername='" + strBizType + "' and fcmpno='" + gPara.gstrSSTCODE.Trim + "' and fiscontrol='T'"
        ds = GetDataset(strSql)
        If ds.Tables(0).Rows.Count > 0 Then
            Return True
        End If
        Return False
    End Function
    '此函数暂时施行中，等到IC单上下传后则可剔除
    Public Function IcCardDataChange() As Boolean
        '默认值为，原TenYear中 IC卡的默认信息
        Dim strcmpno As String = gPara.gstrSSTCODE.Trim
        Dim strsql As String
        ' Runs at most once per database, because the marker row named in fcsmc is inserted before
        ' the data copy. A later call sees that marker and skips everything, even when a copy step
        ' below failed. Members come from tb_ickh and registration ranges from tb_icregist. Any
        ' exception shows a dialog and is rethrown as AlterDatabaseException.
        Try
            If CInt(GetScalar("select count(*) from " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs with(nolock) where fcsmc='IC卡数据转换'")) = 0 Then
                strsql = "insert into " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs (fcstype,fcsmc,fcsvalue,fsm) values ('CRM','IC卡数据转换','','')"
                subExcuteSQL(strsql)
                '1.7.1增加每张IC卡的信息
                '（1）卡片 tb_card_member
                strsql = "insert into tb_card_member("
                strsql += " fkhmc,fuser,fdz,flxdh,fmobile,fmcardno,fclsno,fissudate,fvaliddate,fpzh,fcllx,"
                strsql += " ffdjh,fdph,fstate,flzrq,flxr,fdhqh,fyb,femail,fsfzh,fcmpno,fljfy,fpoint,fdeposit)"
                ' The numeric state ficdqzt becomes text: 1 maps to 正常, 2 to 挂失, and any other
                ' value to 作废. Every copied member gets class 1 and fdeposit 'T'.
                strsql += " select fickhmc,ffkr,fickhdz,fickhdh,ficlxrphone,fickh,1,ficzkrq,ficyxq,ficpzh,ficcllx,"
                strsql += " ficfdjh,ficdph,case when ficdqzt=1 then '正常' when ficdqzt=2 then '挂失' else '作废' end,"
                strsql += " ficlzrq,ficlxr,ficdhqh,ficyzbm,ficemail,ficid,'" + strcmpno + "',ficljfy,fnowjf,'T' from tb_ickh with(nolock)"
                subExcuteSQL(strsql)
                strsql = "select * from " + gPara.gstrSvwName.Trim + ".dbo.tb_icregist with(nolock)"
                Dim strserial As String = ""
                Dim strBeginNo As String = ""
                Dim strEndNo As String = ""
                Dim strRegNo As String = ""
                Dim ds1 As DataSet
                Dim i As Integer
                ds1 = GetDataset(strsql)
                If ds1.Tables(0).Rows.Count > 0 Then
                    For i = 0 To ds1.Tables(0).Rows.Count - 1
                        strBeginNo = ds1.Tables(0).Rows(i)("fbegin").ToString.Trim
                        strEndNo = ds1.Tables(0).Rows(i)("fend").ToString.Trim
                        '返回注册编号
                        strserial = GetMaxDjh("IC卡注册编号").ToString.Trim
                        ' The old fregist code is stored in fserial, the column that
                        ' fun_checkiccode compares with getRegNo. The new serial from GetMaxDjh
                        ' goes into fregno.
                        strRegNo = ds1.Tables(0).Rows(i)("fregist").ToString.Trim
                        strsql = "insert into tb_card_regist(fcmpno,fserial,fbeginno,fendno,fregno)values"
                        strsql += "( '" & strcmpno & "','" & strRegNo & "','" & strBeginNo & "','" & strEndNo & "','" & strserial & "')"
                        subExcuteSQL(strsql)
                    Next
                End If
                strsql = "update " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs set fcsvalue='T' where fcsmc='IC卡类型'"
                subExcuteSQL(strsql)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            Throw New AlterDatabaseException("默认基本参数插入失败!", ex)
        End Try
        Return True
    End Function
    Public Function InsertIcDefaultValue(ByVal wxzbh As String) As Boolean
        ' Seeds per-company lookup data for the card module. Most blocks count the existing rows
        ' for wxzbh, plus a type where one applies, and insert their defaults only when that count
        ' is 0. A group with even one row is left as it is. On failure a dialog is shown and
        ' AlterDatabaseException is thrown, and batches already executed stay in place.
        Dim strSql As String = ""
        Dim strDefaultSql As String = ""
        Dim strClassSql As String = ""
        wxzbh = SqlText(wxzbh)
        Try
            '公用部分
            '1.1增加卡片信息卡消费类型表
            strSql = "select count(*) from tb_card_ItemType with(nolock) where fcmpno='" + wxzbh.Trim + "'"
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_ItemType (fcmpno,fpxh,fitemtype,fbzsm) values('" + wxzbh.Trim + "','1','礼品','') " & vbCrLf
                strDefaultSql += "insert into tb_card_ItemType (fcmpno,fpxh,fitemtype,fbzsm) values('" + wxzbh.Trim + "','2','现金','') " & vbCrLf
                strDefaultSql += "insert into tb_card_ItemType (fcmpno,fpxh,fitemtype,fbzsm) values('" + wxzbh.Trim + "','3','积分','') " & vbCrLf
                strDefaultSql += "insert into tb_card_ItemType (fcmpno,fpxh,fitemtype,fbzsm) values('" + wxzbh.Trim + "','4','工时券','') " & vbCrLf
                strDefaultSql += "insert into tb_card_ItemType (fcmpno,fpxh,fitemtype,fbzsm) values('" + wxzbh.Trim + "','5','代金券','') " & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            '增加卡状态表
            strSql = "select count(*) from tb_card_state with(nolock) where fcmpno='" + wxzbh.Trim + "'"
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_state(fcmpno,fno,fstate,fremark) values ('" + wxzbh.Trim + "','1','正常','')" & vbCrLf
                strDefaultSql += "insert into tb_card_state (fcmpno,fno,fstate,fremark) values ('" + wxzbh.Trim + "','2','挂失','')" & vbCrLf
                strDefaultSql += "insert into tb_card_state (fcmpno,fno,fstate,fremark) values ('" + wxzbh.Trim + "','3','作废','')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            '1.3增加操作类型表
            strSql = "select count(*) from tb_card_OperateType with(nolock) where fcmpno='" + wxzbh.Trim + "'"
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_OperateType (fcmpno,fpxh,foperatetype,fbzsm) values ('" + wxzbh.Trim + "','1','发卡','')" & vbCrLf
                strDefaultSql += "insert into tb_card_OperateType (fcmpno,fpxh,foperatetype,fbzsm) values ('" + wxzbh.Trim + "','2','升级','')" & vbCrLf
                strDefaultSql += "insert into tb_card_OperateType (fcmpno,fpxh,foperatetype,fbzsm) values ('" + wxzbh.Trim + "','3','续卡','')" & vbCrLf
                strDefaultSql += "insert into tb_card_OperateType (fcmpno,fpxh,foperatetype,fbzsm) values ('" + wxzbh.Trim + "','4','挂失','')" & vbCrLf
                strDefaultSql += "insert into tb_card_OperateType (fcmpno,fpxh,foperatetype,fbzsm) values ('" + wxzbh.Trim + "','5','解挂','')" & vbCrLf
                strDefaultSql += "insert into tb_card_OperateType (fcmpno,fpxh,foperatetype,fbzsm) values ('" + wxzbh.Trim + "','6','换卡','')" & vbCrLf
                strDefaultSql += "insert into tb_card_OperateType (fcmpno,fpxh,foperatetype,fbzsm) values ('" + wxzbh.Trim + "','7','退卡','')" & vbCrLf
                strDefaultSql += "insert into tb_card_OperateType (fcmpno,fpxh,foperatetype,fbzsm) values ('" + wxzbh.Trim + "','8','作废','')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            '消费类型
            strSql = "select count(*) from Tb_card_ConsumeType with(nolock) where fcmpno='" + wxzbh.Trim + "'"
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into Tb_card_ConsumeType(fno,fconsumeType,fcmpno) values (1,'礼品兑换','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into Tb_card_ConsumeType(fno,fconsumeType,fcmpno) values (2,'维修保养','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into Tb_card_ConsumeType(fno,fconsumeType,fcmpno) values (3,'新车销售','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into Tb_card_ConsumeType(fno,fconsumeType,fcmpno) values (4,'保险续保','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into Tb_card_ConsumeType(fno,fconsumeType,fcmpno) values (5,'套餐领取','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into Tb_card_ConsumeType(fno,fconsumeType,fcmpno) values (6,'附件销售','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into Tb_card_ConsumeType(fno,fconsumeType,fcmpno) values (7,'活动参与','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into Tb_card_ConsumeType(fno,fconsumeType,fcmpno) values (8,'公司回馈','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into Tb_card_ConsumeType(fno,fconsumeType,fcmpno) values (9,'业务介绍','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into Tb_card_ConsumeType(fno,fconsumeType,fcmpno) values (10,'会员储值','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into Tb_card_ConsumeType(fno,fconsumeType,fcmpno) values (11,'投诉抱怨','" + wxzbh.Trim + "')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If

            strSql = "select count(*) from tb_card_operation with(nolock) where fcmpno='" + wxzbh.Trim + "'"
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = " insert into tb_card_operation(fno,fcmpno,fopername,fIsNeedDjh,fremark,fdatasource)values(1,'" + wxzbh.Trim + "','新车销售','否','购买新车后，享受的特定套餐','手工录入')" & vbCrLf
                strDefaultSql += "insert into tb_card_operation(fno,fcmpno,fopername,fIsNeedDjh,fremark,fdatasource)values(2,'" + wxzbh.Trim + "','保险续保','否','购买保险后，享受的特定套餐','手工录入')" & vbCrLf
                strDefaultSql += "insert into tb_card_operation(fno,fcmpno,fopername,fIsNeedDjh,fremark,fdatasource)values(3,'" + wxzbh.Trim + "','维修保养','是','维修保养后，享受的特定套餐','系统')" & vbCrLf
                strDefaultSql += "insert into tb_card_operation(fno,fcmpno,fopername,fIsNeedDjh,fremark,fdatasource)values(4,'" + wxzbh.Trim + "','附件销售','否','购买附近后，享受的特定套餐','手工录入')" & vbCrLf
                strDefaultSql += "insert into tb_card_operation(fno,fcmpno,fopername,fIsNeedDjh,fremark,fdatasource)values(5,'" + wxzbh.Trim + "','活动参与','否','参与本站活动，发放的特定套餐','手工录入')" & vbCrLf
                strDefaultSql += "insert into tb_card_operation(fno,fcmpno,fopername,fIsNeedDjh,fremark,fdatasource)values(6,'" + wxzbh.Trim + "','公司回馈','否','对于本站贡献突出客户，享受的特定套餐','手工录入')" & vbCrLf
                strDefaultSql += "insert into tb_card_operation(fno,fcmpno,fopername,fIsNeedDjh,fremark,fdatasource)values(7,'" + wxzbh.Trim + "','业务介绍','是','帮公司拓展业务，享受的特定套餐','系统')" & vbCrLf
                strDefaultSql += "insert into tb_card_operation(fno,fcmpno,fopername,fIsNeedDjh,fremark,fdatasource)values(8,'" + wxzbh.Trim + "','会员储值','否','会员储存一定金额','手工录入')" & vbCrLf
                strDefaultSql += "insert into tb_card_operation(fno,fcmpno,fopername,fIsNeedDjh,fremark,fdatasource)values(9,'" + wxzbh.Trim + "','投诉抱怨','否','安抚抱怨客户，发放的特定套餐','手工录入')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            ' 入会套餐 is checked on its own by name, so it is added even when the general operation
            ' list above already existed.
            strSql = "select count(*) from tb_card_operation with(nolock) where fcmpno='" + wxzbh.Trim + "' and fopername='入会套餐'"
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_operation(fno,fcmpno,fopername,fIsNeedDjh,fremark,fdatasource)values(9,'" + wxzbh.Trim + "','入会套餐','否','发卡自动赠送套餐','系统')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            '会员等级
            strSql = "select count(*) from Tb_card_class with(nolock) where fcmpno='" + wxzbh.Trim + "'"
            ' Classes are seeded only when the company has none at all. Inside this block, each
            ' class number from 1 to 7 is still checked separately before its insert.
            If CInt(GetScalar(strSql)) = 0 Then
                strClassSql = "select count(*) from Tb_card_class with(nolock) where fcmpno='" + wxzbh.Trim + "' " & vbCrLf
                strClassSql += "and Fclsno=1"
                If GetScalar(strClassSql) = 0 Then
                    ' Only class 1 sets fupcore, to 0; the inserts for classes 2 to 7 leave that
                    ' column out.
                    strClassSql = "insert into Tb_card_class (Fclsno,Fclsname,fcmpno,fupcore) values " & vbCrLf
                    strClassSql += "(1,'内部员工卡','" + wxzbh.Trim + "',0)"
                    subExcuteSQL(strClassSql)
                End If

                strClassSql = "select count(*) from Tb_card_class with(nolock) where fcmpno='" + wxzbh.Trim + "' " & vbCrLf
                strClassSql += "and Fclsno=2"
                If GetScalar(strClassSql) = 0 Then
                    strClassSql = "insert into Tb_card_class (Fclsno,Fclsname,fcmpno) values " & vbCrLf
                    strClassSql += "(2,'关爱卡','" + wxzbh.Trim + "')"
                    subExcuteSQL(strClassSql)
                End If

                strClassSql = "select count(*) from Tb_card_class with(nolock) where fcmpno='" + wxzbh.Trim + "' " & vbCrLf
                strClassSql += "and Fclsno=3"
                If GetScalar(strClassSql) = 0 Then
                    strClassSql = "insert into Tb_card_class (Fclsno,Fclsname,fcmpno) values " & vbCrLf
                    strClassSql += "(3,'普通卡','" + wxzbh.Trim + "')"
                    subExcuteSQL(strClassSql)
                End If

                strClassSql = "select count(*) from Tb_card_class with(nolock) where fcmpno='" + wxzbh.Trim + "' " & vbCrLf
                strClassSql += "and Fclsno=4"
                If GetScalar(strClassSql) = 0 Then
                    strClassSql = "insert into Tb_card_class (Fclsno,Fclsname,fcmpno) values " & vbCrLf
                    strClassSql += "(4,'银卡','" + wxzbh.Trim + "')"
                    subExcuteSQL(strClassSql)
                End If

                strClassSql = "select count(*) from Tb_card_class with(nolock) where fcmpno='" + wxzbh.Trim + "' " & vbCrLf
                strClassSql += "and Fclsno=5"
                If GetScalar(strClassSql) = 0 Then
                    strClassSql = "insert into Tb_card_class (Fclsno,Fclsname,fcmpno) values " & vbCrLf
                    strClassSql += "(5,'金卡','" + wxzbh.Trim + "')"
                    subExcuteSQL(strClassSql)
                End If

                strClassSql = "select count(*) from Tb_card_class with(nolock) where fcmpno='" + wxzbh.Trim + "' " & vbCrLf
                strClassSql += "and Fclsno=6"
                If GetScalar(strClassSql) = 0 Then
                    strClassSql = "insert into Tb_card_class (Fclsno,Fclsname,fcmpno) values " & vbCrLf
                    strClassSql += "(6,'钻石卡','" + wxzbh.Trim + "')"
                    subExcuteSQL(strClassSql)
                End If

                strClassSql = "select count(*) from Tb_card_class with(nolock) where fcmpno='" + wxzbh.Trim + "' " & vbCrLf
                strClassSql += "and Fclsno=7"
                If GetScalar(strClassSql) = 0 Then
                    strClassSql = "insert into Tb_card_class (Fclsno,Fclsname,fcmpno) values " & vbCrLf
                    strClassSql += "(7,'至尊卡','" + wxzbh.Trim + "')"
                    subExcuteSQL(strClassSql)
                End If
            End If
            strSql = "select count(*) from tb_card_item with(nolock) where fcmpno='" + wxzbh.Trim + "'"
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_item (fitemno,fitemname,fitempydm,fitemtype,fcmpno) values ('DJQ00001','代金券','DJQ','代金券','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_item (fitemno,fitemname,fitempydm,fitemtype,fcmpno) values ('GSQ00001','工时券','GSQ','工时券','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_item (fitemno,fitemname,fitempydm,fitemtype,fcmpno) values ('JF000001','积分','JF','积分','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_item (fitemno,fitemname,fitempydm,fitemtype,fcmpno) values ('XJ000001','预充值','YCZ','现金','" + wxzbh.Trim + "')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='职业'"
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values  ('职业','个体','01','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('职业','企业人员','02','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('职业','司法机关','03','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('职业','金融、保险业','04','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('职业','建筑业','05','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('职业','房地产管理、公用事业、居民服务和咨询服务业','06','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('职业','国家机关、党政机关和社会团体','07','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('职业','交通运输业、邮电通信业','08','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('职业','教师','09','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('职业','教育、文化艺术和广播电视业','10','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('职业','科学研究和综合技术服务业','11','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('职业','商业、公共餐饮业、物资供应和仓储业','12','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('职业','卫生、体育和社会福利事业','13','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('职业','其他行业','14','','" + wxzbh.Trim + "')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='兴趣爱好'"
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values  ('兴趣爱好','电影','01','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('兴趣爱好','KTV','02','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('兴趣爱好','酒会','03','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('兴趣爱好','健身','04','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('兴趣爱好','羽毛球','05','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('兴趣爱好','网球','06','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('兴趣爱好','篮球','07','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('兴趣爱好','足球','08','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('兴趣爱好','乒乓球','09','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('兴趣爱好','自驾游','10','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('兴趣爱好','户外/烧烤','11','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('兴趣爱好','亲子活动','12','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('兴趣爱好','高尔夫','13','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('兴趣爱好','台球','14','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('兴趣爱好','棋牌','15','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('兴趣爱好','爬山/旅行','16','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('兴趣爱好','摄影','16','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('兴趣爱好','收藏','17','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('兴趣爱好','阅读','18','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('兴趣爱好','舞蹈','19','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('兴趣爱好','公益活动','20','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('兴趣爱好','美术','21','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('兴趣爱好','乐器','22','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('兴趣爱好','上网','23','','" + wxzbh.Trim + "')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='婚姻状况'"
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values  ('婚姻状况','单身','01','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('婚姻状况','两口之家','02','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('婚姻状况','三口之家','03','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('婚姻状况','四口之家','04','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('婚姻状况','五口之家','05','','" + wxzbh.Trim + "')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='期望联系方式'"
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values  ('期望联系方式','电话','01','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('期望联系方式','短信','02','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('期望联系方式','微信','03','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('期望联系方式','QQ','04','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('期望联系方式','邮件','05','','" + wxzbh.Trim + "')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='车辆使用频率'"
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values  ('车辆使用频率','500公里/月','01','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('车辆使用频率','1500公里/月','02','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('车辆使用频率','3000公里/月','03','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('车辆使用频率','5000公里/月','04','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('车辆使用频率','7500公里/月','05','','" + wxzbh.Trim + "')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='上网目的'"
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values  ('上网目的','聊天','01','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('上网目的','工作','02','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('上网目的','影视','03','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('上网目的','打游戏','04','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('上网目的','了解新闻','05','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('上网目的','论坛贴吧','06','','" + wxzbh.Trim + "')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='希望参与活动'"
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values  ('希望参与活动','公益活动','01','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('希望参与活动','休闲运动','02','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('希望参与活动','自驾游','03','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('希望参与活动','爱车课堂','04','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('希望参与活动','会员聚会','05','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('希望参与活动','主题派对','06','','" + wxzbh.Trim + "')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='希望活动时间'"
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values  ('希望活动时间','随时','01','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('希望活动时间','周末双休','02','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('希望活动时间','法定节假日','03','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('希望活动时间','建议及其它','04','','" + wxzbh.Trim + "')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='希望优惠方式'"
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values  ('希望优惠方式','经销店消费折扣','01','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('希望优惠方式','特约商户消费折扣','02','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('希望优惠方式','储值卡优惠','03','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('希望优惠方式','高端VIP休息室','04','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('希望优惠方式','积分兑换','05','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('希望优惠方式','续保赠送交强险','06','','" + wxzbh.Trim + "')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='学历信息'"
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values  ('学历信息','博士','01','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('学历信息','硕士','02','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('学历信息','本科','03','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('学历信息','大专','04','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('学历信息','中专','05','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('学历信息','高中','06','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('学历信息','初中','07','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('学历信息','小学','08','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('学历信息','其他','09','','" + wxzbh.Trim + "')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='车辆性质'"
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values  ('车辆性质','私家车','01','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('车辆性质','出租车','02','','" + wxzbh.Trim + "')" & vbCrLf
                strDefaultSql += "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values ('车辆性质','公务车','03','','" + wxzbh.Trim + "')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            Try
                ' Older message-type names are deleted first. The current list below is then
                ' inserted only if no 短信类别 rows remain for the company.
                strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='短信类别' and fparaname in ('会员新入会回复','生日祝福短信','代办年审提醒','会员消费回复','积分升级回复','积分到期短信') "
                If CInt(GetScalar(strSql)) > 0 Then
                    strDefaultSql = "delete from tb_card_para where fcmpno='" + wxzbh.Trim + "' and fparatype='短信类别' and fparaname in ('会员新入会回复','生日祝福短信','代办年审提醒','会员消费回复','积分升级回复','积分到期短信')"
                    subExcuteSQL(strDefaultSql)
                End If
            Catch ex As Exception
                Throw New AlterDatabaseException("删除原始短信类别参数失败!", ex)
            End Try
            strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='短信类别'"
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_para(fcmpno,fparatype,fparaname,fremark,forder) values('" + wxzbh.Trim + "','短信类别','会员新入会','','01')" & vbCrLf
                strDefaultSql += "insert into tb_card_para(fcmpno,fparatype,fparaname,fremark,forder) values('" + wxzbh.Trim + "','短信类别','积分到期','','02')" & vbCrLf
                strDefaultSql += "insert into tb_card_para(fcmpno,fparatype,fparaname,fremark,forder) values('" + wxzbh.Trim + "','短信类别','工时券到期','','03')" & vbCrLf
                strDefaultSql += "insert into tb_card_para(fcmpno,fparatype,fparaname,fremark,forder) values('" + wxzbh.Trim + "','短信类别','生日祝福','','04')" & vbCrLf
                strDefaultSql += "insert into tb_card_para(fcmpno,fparatype,fparaname,fremark,forder) values('" + wxzbh.Trim + "','短信类别','会员结算','','05')" & vbCrLf
                strDefaultSql += "insert into tb_card_para(fcmpno,fparatype,fparaname,fremark,forder) values('" + wxzbh.Trim + "','短信类别','代办年审','','06')" & vbCrLf
                strDefaultSql += "insert into tb_card_para(fcmpno,fparatype,fparaname,fremark,forder) values('" + wxzbh.Trim + "','短信类别','会员升级','','07')" & vbCrLf
                strDefaultSql += "insert into tb_card_para(fcmpno,fparatype,fparaname,fremark,forder) values('" + wxzbh.Trim + "','短信类别','保险到期','','08')" & vbCrLf
                strDefaultSql += "insert into tb_card_para(fcmpno,fparatype,fparaname,fremark,forder) values('" + wxzbh.Trim + "','短信类别','质保到期','','09')" & vbCrLf
                strDefaultSql += "insert into tb_card_para(fcmpno,fparatype,fparaname,fremark,forder) values('" + wxzbh.Trim + "','短信类别','代金券到期','','10')" & vbCrLf
                strDefaultSql += "insert into tb_card_para(fcmpno,fparatype,fparaname,fremark,forder) values('" + wxzbh.Trim + "','短信类别','综合提醒','','11')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            Try
                ' This delete filters by ftype only, with no fcmpno condition, so matching
                ' templates are removed for all companies.
                strSql = "select count(*) from sys_info_model where ftype in ('生日祝福短信','会员新入会回复','会员消费回复','代办年审提醒')"
                If CInt(GetScalar(strSql)) > 0 Then
                    strSql = "delete from sys_info_model where ftype in ('生日祝福短信','会员新入会回复','会员消费回复','代办年审提醒')"
                    subExcuteSQL(strSql)
                End If
            Catch ex As Exception
                Throw New AlterDatabaseException("删除原始短信模版失败!", ex)
            End Try
            Try
                ' Default templates are inserted only when sys_info_model is empty as a whole, not
                ' per company. Once any company has templates, later companies get none from here.
                strSql = "select count(*) from sys_info_model"
                If CInt(GetScalar(strSql)) <= 0 Then
                    strSql = "insert into Sys_info_model(" & vbTab & "fcmpno,ftype,fsubject,fcontent,fcreatetime,fcreater,fstatus) "
                    ' Template texts use tokens such as %rq%, %yk% and %jxs%. The tb_card_para
                    ' rows inserted further down pair each message type's display names with these
                    ' same tokens in fremark.
                    strSql += "values('" + wxzbh.Trim + "','生日祝福','生日祝福','亲爱的会员：今天是您的生日，祝您生日快乐！咨询电话:88888888',getdate(),'系统','T') "
                    strSql += "insert into Sys_info_model(" & vbTab & "fcmpno,ftype,fsubject,fcontent,fcreatetime,fcreater,fstatus) "
                    strSql += "values('" + wxzbh.Trim + "','会员新入会','会员新入会','亲爱的会员：您在%rq%成功办理俱乐部贵宾卡，欢迎加入俱乐部，成为我们的会员，我们将为您提供更多优质服务！详情可致电:88888888',getdate(),'系统','T') "
                    strSql += "insert into Sys_info_model(" & vbTab & "fcmpno,ftype,fsubject,fcontent,fcreatetime,fcreater,fstatus) "
                    strSql += "values('" + wxzbh.Trim + "','会员结算','会员结算提醒','亲爱的会员：您在%rq%在%jxs%4S店共累计消费%ljxf%元，产生积分%csjf%分，累计积分%ljjf%分。详情可致电:',getdate(),'系统','T') "
                    strSql += "insert into Sys_info_model(" & vbTab & "fcmpno,ftype,fsubject,fcontent,fcreatetime,fcreater,fstatus) "
                    strSql += "values('" + wxzbh.Trim + "','代办年审','代办年审提醒','亲爱的会员：您的爱车年审即将到期，请及时办理。凭您的会员卡（银卡以上级别）俱乐部可提供免费代办业务。详情请联系年审专员:',getdate(),'系统','T') "
                    strSql += "insert into Sys_info_model(" & vbTab & "fcmpno,ftype,fsubject,fcontent,fcreatetime,fcreater,fstatus) "
                    strSql += "values('" + wxzbh.Trim + "','会员升级','积分升级提醒','亲爱的会员：您拥有的俱乐部%yk%，已自动升级为%sjk%，（%sjk%所需积分为%sxjf%分）。您将享受%sjk%带给您的各项服务。详情可致电:',getdate(),'系统','T') "
                    strSql += "insert into Sys_info_model(" & vbTab & "fcmpno,ftype,fsubject,fcontent,fcreatetime,fcreater,fstatus) "
                    strSql += "values('" + wxzbh.Trim + "','积分到期','积分到期提醒','亲爱的会员：您的%yk%卡内剩余积分为%ljjf%将在%rq%到期，到期后清零。咨询电话:',getdate(),'系统','T') "
                    strSql += "insert into Sys_info_model(" & vbTab & "fcmpno,ftype,fsubject,fcontent,fcreatetime,fcreater,fstatus) "
                    strSql += "values('" + wxzbh.Trim + "','保险到期','保险到期提醒','亲爱的会员：你的爱车保险即将到期！咨询电话：',getdate(),'系统','T') "
                    strSql += "insert into Sys_info_model(" & vbTab & "fcmpno,ftype,fsubject,fcontent,fcreatetime,fcreater,fstatus) "
                    strSql += "values('" + wxzbh.Trim + "','质保到期','质保到期提醒','亲爱的会员：你的爱车质保即将到期！咨询电话：',getdate(),'系统','T') "
                    strSql += "insert into Sys_info_model(" & vbTab & "fcmpno,ftype,fsubject,fcontent,fcreatetime,fcreater,fstatus) "
                    strSql += "values('" + wxzbh.Trim + "','工时券到期','工时券到期提醒','亲爱的会员：您的%yk%内剩余工时券余额为%ljjf%元，其中%csjf%元即将在%rq%到期！咨询电话：',getdate(),'系统','T') "
                    strSql += "insert into Sys_info_model(" & vbTab & "fcmpno,ftype,fsubject,fcontent,fcreatetime,fcreater,fstatus) "
                    strSql += "values('" + wxzbh.Trim + "','代金券到期','代金券到期提醒','亲爱的会员：您的%yk%内剩余代金券余额为%ljjf%元，其中%csjf%元即将在%rq%到期！咨询电话：',getdate(),'系统','T') "
                    strSql += "insert into Sys_info_model(" & vbTab & "fcmpno,ftype,fsubject,fcontent,fcreatetime,fcreater,fstatus) "
                    strSql += "values('" + wxzbh.Trim + "','综合提醒','综合提醒','天气变冷，请注意保暖',getdate(),'系统','T') "
                    subExcuteSQL(strSql)
                End If
            Catch ex As Exception
                Throw New AlterDatabaseException("添加短信默认模版失败!", ex)
            End Try
            Try
                ' These cleanup blocks remove parameter names of earlier message types before the
                ' current placeholder rows are added.
                strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='会员新入会回复' and fparaname='日期' "
                If CInt(GetScalar(strSql)) > 0 Then
                    strDefaultSql = "delete from tb_card_para where fcmpno='" + wxzbh.Trim + "' and fparatype='会员新入会回复' and fparaname in('日期')"
                    subExcuteSQL(strDefaultSql)
                End If
            Catch ex As Exception
                Throw New AlterDatabaseException("删除原始会员新入会模版参数失败!", ex)
            End Try
            Try
                strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='会员消费回复' and fparaname in('经销商','累计消费','产生积分','累计积分','日期') "
                If CInt(GetScalar(strSql)) > 0 Then
                    strDefaultSql = "delete from tb_card_para where fcmpno='" + wxzbh.Trim + "' and fparatype='会员消费回复' and fparaname in('经销商','累计消费','产生积分','累计积分','日期')"
                    subExcuteSQL(strDefaultSql)
                End If
            Catch ex As Exception
                Throw New AlterDatabaseException("删除原始会员消费回复模版参数失败!", ex)
            End Try
            Try
                strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='积分升级回复' and fparaname in('原卡','升级卡','所需积分') "
                If CInt(GetScalar(strSql)) > 0 Then
                    strDefaultSql = "delete from tb_card_para where fcmpno='" + wxzbh.Trim + "' and fparatype='积分升级回复' and fparaname in('原卡','升级卡','所需积分')"
                    subExcuteSQL(strDefaultSql)
                End If
            Catch ex As Exception
                Throw New AlterDatabaseException("删除原始积分升级回复模版参数失败!", ex)
            End Try
            Try
                strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='积分到期短信' and fparaname in('原卡','可用积分','日期') "
                If CInt(GetScalar(strSql)) > 0 Then
                    strDefaultSql = "delete from tb_card_para where fcmpno='" + wxzbh.Trim + "' and fparatype='积分到期短信' and fparaname in('原卡','可用积分','日期')"
                    subExcuteSQL(strDefaultSql)
                End If
            Catch ex As Exception
                Throw New AlterDatabaseException("删除原始积分到期短信模版参数失败!", ex)
            End Try
            ' From here on, each placeholder row is checked and inserted on its own, so a company
            ' that already has some of them only gets the missing ones.
            strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='会员新入会' and fparaname='入会日期' "
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values  ('会员新入会','入会日期','01','%rq%','" + wxzbh.Trim + "')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='会员新入会' and fparaname='会员卡级别' "
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values  ('会员新入会','会员卡级别','02','%yk%','" + wxzbh.Trim + "')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='会员结算' and fparaname='网点' "
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values  ('会员结算','网点','01','%jxs%','" + wxzbh.Trim + "')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='会员结算' and fparaname='累计消费' "
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values  ('会员结算','累计消费','02','%ljxf%','" + wxzbh.Trim + "')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='会员结算' and fparaname='产生积分' "
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values  ('会员结算','产生积分','03','%csjf%','" + wxzbh.Trim + "')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='会员结算' and fparaname='累计积分' "
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values  ('会员结算','累计积分','04','%ljjf%','" + wxzbh.Trim + "')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='会员结算' and fparaname='结算日期' "
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values  ('会员结算','结算日期','05','%rq%','" + wxzbh.Trim + "')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='会员升级' and fparaname='旧卡级别' "
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values  ('会员升级','旧卡级别','01','%yk%','" + wxzbh.Trim + "')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='会员升级' and fparaname='新卡级别' "
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values  ('会员升级','新卡级别','02','%sjk%','" + wxzbh.Trim + "')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='会员升级' and fparaname='所需积分' "
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values  ('会员升级','所需积分','03','%sxjf%','" + wxzbh.Trim + "')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='积分到期' and fparaname='会员卡级别' "
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values  ('积分到期','会员卡级别','01',' %yk%','" + wxzbh.Trim + "')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='积分到期' and fparaname='累计积分' "
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values  ('积分到期','累计积分','02','%ljjf%','" + wxzbh.Trim + "')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='积分到期' and fparaname='到期积分' "
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values  ('积分到期','到期积分','03','%csjf%','" + wxzbh.Trim + "')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='积分到期' and fparaname='到期时间' "
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values  ('积分到期','到期时间','04','%rq%','" + wxzbh.Trim + "')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='工时券到期' and fparaname='会员卡级别' "
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values  ('工时券到期','会员卡级别','01',' %yk%','" + wxzbh.Trim + "')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='工时券到期' and fparaname='累计工时券' "
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values  ('工时券到期','累计工时券','02','%ljjf%','" + wxzbh.Trim + "')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='工时券到期' and fparaname='到期工时券' "
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values  ('工时券到期','到期工时券','03','%csjf%','" + wxzbh.Trim + "')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='工时券到期' and fparaname='到期时间' "
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values  ('工时券到期','到期时间','04','%rq%','" + wxzbh.Trim + "')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='代金券到期' and fparaname='会员卡级别' "
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values  ('代金券到期','会员卡级别','01',' %yk%','" + wxzbh.Trim + "')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='代金券到期' and fparaname='累计代金券' "
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values  ('代金券到期','累计代金券','02','%ljjf%','" + wxzbh.Trim + "')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='代金券到期' and fparaname='到期代金券' "
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values  ('代金券到期','到期代金券','03','%csjf%','" + wxzbh.Trim + "')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='代金券到期' and fparaname='到期时间' "
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values  ('代金券到期','到期时间','04','%rq%','" + wxzbh.Trim + "')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
            strSql = "select count(*) from tb_card_para with(nolock) where fcmpno='" + wxzbh.Trim + "' and fparatype='生日祝福' and fparaname='生日日期' "
            If CInt(GetScalar(strSql)) = 0 Then
                strDefaultSql = "insert into tb_card_para (fparatype,fparaname,forder,fremark,fcmpno) values  ('生日祝福','生日日期','01','%rq%','" + wxzbh.Trim + "')" & vbCrLf
                subExcuteSQL(strDefaultSql)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            Throw New AlterDatabaseException("增加会员卡默认值信息失败!", ex)
        End Try
        Return True
    End Function
    '''''''''''''''''''''''''''
    ''''关爱项目积分赠送，按关爱规则为会员增加积分
    ''''''''''''''''''''''''
    Public Sub SetCarePoint(ByVal IcMember As String, ByVal strType As String)
        ' Grants the points from tb_card_CareDiscrule for care item strType to an active member
        ' card. A card with fpoint 200 and a rule of 50 ends with fpoint 250, an operate record
        ' carrying 250, and item rows with quantity 1 and price 50 that expire after flimitday
        ' days. A missing card, a missing rule or a rule of 0 points changes no data.
        Dim strvalue As String = ""
        Dim strczy As String = ""
        Dim newPoint As Double = 0
        Dim allPoint As Double = 0
        Dim strdjh As String = ""
        Dim limitDay As Integer = 0
        Dim dtValid As Date
        Dim ds As DataSet
        IcMember = SqlText(IcMember)
        strType = SqlText(strType)
        '检查卡号是否有效
        strvalue = "select fstate,fclsno,fmcardno,fpoint,fvaliddate from tb_card_member with(nolock) where fcmpno='" + gPara.gstrSSTCODE.Trim + "' " & vbCrLf
        strvalue += "and fmcardno='" + IcMember.Trim + "' and fstate='正常'"
        ds = GetDataset(strvalue)
        If ds.Tables(0).Rows.Count = 0 Then
            Exit Sub
        Else
            ' strczy here holds the member's class number, which is written unquoted into fclsno
            ' further down.
            strczy = ds.Tables(0).Rows(0)("fclsno").ToString.Trim
            newPoint = CDbl(ds.Tables(0).Rows(0)("fpoint").ToString.Trim)
            dtValid = CDate(ds.Tables(0).Rows(0)("fvaliddate").ToString.Trim)
            strvalue = "select fpoint,flimitday from tb_card_CareDiscrule with(nolock) " & vbCrLf
            strvalue += "where fcmpno ='" + gPara.gstrSSTCODE.Trim + "' and fcareitem='" + strType.Trim + "' " & vbCrLf
            ds = GetDataset(strvalue)
            If ds.Tables(0).Rows.Count = 0 Then Exit Sub
            allPoint = newPoint + CDbl(ds.Tables(0).Rows(0)("fpoint").ToString.Trim)
            limitDay = CInt(ds.Tables(0).Rows(0)("flimitday").ToString.Trim)
            '生成单据号
            strdjh = F_CreatMaxDjh("储值登记")
            ' The voucher number is drawn before the transaction starts. A rule of 0 points still
            ' draws it and still opens and closes the transaction.
            subBeginTransaction()
            '更新电子卡的可变项目
            If CDbl(ds.Tables(0).Rows(0)("fpoint").ToString.Trim) > 0 Then
                ' Stores the total computed in code instead of adding in SQL, so the update is
                ' based on the fpoint value read above.
                strvalue = "update tb_card_member set fpoint= " & allPoint & " where fmcardno='" & IcMember & "' and fcmpno='" + gPara.gstrSSTCODE.Trim + "'"
                funExcuteSQL(strvalue)
                '写入操作表
                strvalue = " insert into Tb_card_operate(fmcardno, Foperno,Fopertype, Fdate, Fuser,fcmpno," & vbCrLf
                strvalue += "fvaliddate,fclsno,fdjh,fpoint,fknmoney,fgsmoney,fdjmoney,fxllx,fgsf,fclf,fxse,fzje,fremark,fdpstType)" & vbCrLf
                strvalue += "  values('" & IcMember & "','" & strdjh & "','公司回馈',getdate(),"
                strvalue += "  '" & gPara.gstrUserName.Trim & "','" & gPara.gstrSSTCODE.Trim & "',"
                strvalue += "'" & dtValid & "'," & strczy & ",''," & allPoint & "," & 0 & "," & 0 & "," & 0 & ",'',"
                strvalue += "" & 0 & "," & 0 & "," & 0 & "," & 0 & ",'','储值')" & vbCrLf
                funExcuteSQL(strvalue)
                '写入详细资料
                strvalue = "insert into tb_card_itemdetail_flow(fitemname,fdjh,fitemtype,Fmcardno,fczy,fconsumeType,fconsumetime," & vbCrLf
                strvalue += "Fqty,fprice,Fcmpno,flimittype,Fvalidlimit,fvaliddays,flimitdate,fopername)values('积分','" + strdjh + "','积分'," & vbCrLf
                strvalue += "'" & IcMember & "','" & gPara.gstrUserName.Trim & "','储值',getdate()," & vbCrLf
                ' allPoint - newPoint equals the rule's points, stored as the unit price with
                ' quantity 1.
                strvalue += "1," & (allPoint - newPoint) & ",'" & gPara.gstrSSTCODE.Trim & "','可变日期'," & vbCrLf
                strvalue += "'T'," & limitDay & ",dateadd(d," & limitDay & ",getdate()),'公司回馈')" & vbCrLf
                funExcuteSQL(strvalue)
                strvalue = "insert into tb_card_itemdetail(fitemname,fdjh,fitemtype,Fmcardno,Fqty,fprice,Fcmpno,flimittype,Fvalidlimit,fvaliddays,flimitdate" & vbCrLf
                strvalue += ")values('积分','" + strdjh + "','积分','" & IcMember & "',1," & (allPoint - newPoint) & "," & vbCrLf
                strvalue += "'" & gPara.gstrSSTCODE.Trim & "','可变日期','T'," & limitDay & ",dateadd(d," & limitDay & ",getdate()))" & vbCrLf
                funExcuteSQL(strvalue)
            End If
            subEndTransaction()
        End If
    End Sub
    Public Function GetClassNameFromNo(ByVal strNo As String) As String
        ' Returns "number|name", for example "3|普通卡" for a class seeded by InsertIcDefaultValue,
        ' or "" when no class matches.
        Dim strSql As String = ""
        Dim ds As DataSet
        strNo = SqlText(strNo)
        strSql = "select rtrim(fclsno)+'|'+fclsname as fname from tb_card_class with(nolock) where fcmpno ='" + gPara.gstrSSTCODE.Trim + "' and fclsno='" + strNo.Trim + "' "
        ds = GetDataset(strSql)
        If ds.Tables(0).Rows.Count = 0 Then Return ""
        Return ds.Tables(0).Rows(0)("fname").ToString.Trim
    End Function
    Public Function GetPackageNameFromNo(ByVal strNo As String) As String
        ' Returns "package number|package name" for the company's package, or "" when none
        ' matches.
        Dim strSql As String = ""
        Dim ds As DataSet
        strNo = SqlText(strNo)
        strSql = "select fpackno+'|'+fpackname as fname from tb_card_package with(nolock) where fcmpno ='" + gPara.gstrSSTCODE.Trim + "' and fpackno='" + strNo.Trim + "'"
        ds = GetDataset(strSql)
        If ds.Tables(0).Rows.Count = 0 Then Return ""
        Return ds.Tables(0).Rows(0)("fname").ToString.Trim
    End Function
    Public Function GetICMoney(ByVal strIcNo As String, ByVal strType As String) As Double
        ' Sums price × quantity of a card's items of one type that either have no expiry or expire
        ' today or later. Dates are compared as yyyy-mm-dd text (style 120), so an item expiring
        ' on the current day still counts. The result is cast to numeric(18,2) and is 0 when
        ' nothing matches.
        Dim strSql As String = ""
        strIcNo = SqlText(strIcNo)
        strType = SqlText(strType)
        strSql = "select cast(isnull(sum(fprice*fqty),0) as numeric(18,2)) from tb_card_itemdetail with(nolock) " & vbCrLf
        strSql += "where fcmpno='" + gPara.gstrSSTCODE.Trim + "' and fmcardno='" + strIcNo.Trim + "' " & vbCrLf
        strSql += "and (fvalidlimit='F' or (fvalidlimit='T' and convert(char(10),flimitdate,120)>=convert(char(10),getdate(),120)))" & vbCrLf
        strSql += "and fitemtype='" + strType.Trim + "' " & vbCrLf
        Return CDbl(GetScalar(strSql))
    End Function
    Public Function QueryCardItem(ByVal strType As String, ByVal strIcCard As String) As DataSet
        ' Lists a card's items of one type with quantity above 0: items without expiry plus items
        ' expiring today or later, ordered by type and then expiry date. The columns cover every
        ' field updateItem reads, and this order decides which rows updateItem draws down first.
        Dim strSql As String = ""
        Dim strType1 As String = ""
        strType = SqlText(strType)
        strIcCard = SqlText(strIcCard)
        If strType = "现金" Then
            strType1 = "现金"
        Else
            strType1 = strType
        End If
        strSql = " select fno,fpackno,fpackname,fprice,fqty,fitemtype,fitemno,fitemname,flimitdate,fcalctype,fvalidlimit " & vbCrLf
        strSql += "from tb_card_itemdetail " + vbCrLf
        strSql += "where fvalidlimit='F' and fqty>0 and fitemtype='" & strType1 & "' " + vbCrLf
        strSql += "and fmcardno='" & strIcCard.Trim & "' and fcmpno='" + gPara.gstrSSTCODE.Trim + "'" + vbCrLf
        strSql += "group by fpackno,fpackname,fitemtype,fitemno,fitemname,flimitdate,fprice,fcalctype,fqty,fno,fvalidlimit " & vbCrLf
        strSql += " union all " & vbCrLf
        strSql += " select fno,fpackno,fpackname,fprice,fqty,fitemtype,fitemno,fitemname,flimitdate,fcalctype,fvalidlimit " & vbCrLf
        strSql += "from tb_card_itemdetail " + vbCrLf
        strSql += "where fvalidlimit='T' and fqty>0 and fitemtype='" & strType1 & "' " + vbCrLf
        strSql += "and fmcardno='" & strIcCard.Trim & "'  and fcmpno='" + gPara.gstrSSTCODE.Trim + "'" + vbCrLf
        strSql += "and convert(char(10),flimitdate,120)>=convert(char(10),getdate(),120) " + vbCrLf
        strSql += " group by fpackno,fpackname,fitemtype,fitemno,fitemname,flimitdate,fprice,fcalctype,fqty,fno,fvalidlimit " & vbCrLf
        strSql += "order by fitemtype,flimitdate asc" + vbCrLf
        Return funGetDataSet(strSql)
    End Function
    '＝积分兑换价值额＝卡内剩余积分1元兑换1分
    '＝工时券兑换价值额＝卡内全部工时券
    '= 代金券使用价值额 ＝礼品兑换价值额 ＝维修项目工时收费价值额  ＝配件价值额   ＝销售金额
    '''''''''''''''''''''''''''''''''''''''''''
    '   ds1将要兑换为数字的表，以产生的顺序排序
    '   dblvalue 表示兑换的价值
    '   dblItemPrice 表示物品的价值
    '   strFlag 表示零售或否为零售，'F' 时写入兑换流水
    '   strIcCard 表示维一卡号
    '   strDjh兑换单号
    '   strbzsm 表示备注
    '''''''''''''''''''''''''''''''''''''''''''
    Public Sub updateItem(ByVal ds1 As DataSet, ByVal dblValue As Double, ByVal dblItemPrice As Double, ByVal strFlag As String, ByVal strIcCard As String, ByVal strDjh As String, ByVal strBzsm As String)
        ' Draws dblValue down across ds1's rows in their order. A row worth more than what remains
        ' (fqty × fprice) is reduced and the method ends; a row worth exactly that is emptied and
        ' the method ends; a smaller row is emptied and the rest carries on. With price 1, rows of
        ' 100 and 80 and a redemption of 150 leave 0 and 30.
        Dim i As Integer = 0
        Dim n As Integer
        Dim newPrice As Double = 0, newQty As Double = 0, oldQty As Double = 0, oldValue As Double = 0
        Dim str As String = "", strType As String = "", strName As String = "", newValue As Double = 0
        Dim dblOrigValue As Double
        strIcCard = SqlText(strIcCard)
        strDjh = SqlText(strDjh)
        strBzsm = SqlText(strBzsm)
        dblOrigValue = dblValue
        ' If the rows run out while dblValue is still above 0, the method ends without writing a
        ' flow row.
        For n = 0 To ds1.Tables(0).Rows.Count - 1
            i = CInt(ds1.Tables(0).Rows(n)("fno"))
            newPrice = CDbl(ds1.Tables(0).Rows(n)("fprice"))
            newQty = CDbl(ds1.Tables(0).Rows(n)("fqty"))
            strType = CStr(ds1.Tables(0).Rows(n)("fitemtype"))
            strName = CStr(ds1.Tables(0).Rows(n)("fitemname"))
            oldValue = newQty * newPrice
            ''兑换价值起小于累计价值
            If dblValue < oldValue Then
                newValue = oldValue - dblValue
                oldQty = newValue / newQty
                ' fqty receives the remaining value, not a quantity; the two only coincide when
                ' the price is 1.
                str = "update tb_card_itemdetail set fqty =" & newValue & " where fno='" & i & "'"
                funExcuteSQL(str)
                ' With strFlag "F", a single flow row records the whole redemption against the row
                ' where it finished, with quantity 1.
                If strFlag = "F" Then
                    '零售
                    str = "insert into tb_card_itemdetail_flow(fpackno,fpackname,fdjh,Fmcardno,fczy,fconsumeType,"
                    str += "fconsumetime,Fprice,Fqty,Fcmpno,flimittype,Fvalidlimit,Flimitdate,fitemtype,fitemno,fitemname,fopername,fremark,fxmid)"
                    str += "values('" & ds1.Tables(0).Rows(n)("fpackno").ToString.Trim & "','" & ds1.Tables(0).Rows(n)("fpackname").ToString.Trim & "','" & strDjh.Trim & "',"
                    str += "'" & strIcCard.Trim & "','" & gPara.gstrUserName.Trim & "','兑换',getdate(),"
                    ' (-1).ToString binds before the multiplication, giving dblOrigValue * "-1".
                    ' Option Strict Off converts the string back to a number, so the flow price is
                    ' the negated original value.
                    str += "1," & dblOrigValue * (-1).ToString & ",'" & gPara.gstrSSTCODE.Trim & "','指定日期',"
                    str += "'" & ds1.Tables(0).Rows(n)("Fvalidlimit").ToString.Trim & "','" & ds1.Tables(0).Rows(n)("Flimitdate").ToString.Trim & "',"
                    str += "'" & ds1.Tables(0).Rows(n)("fitemtype").ToString.Trim & "','" & ds1.Tables(0).Rows(n)("fitemno").ToString.Trim & "',"
                    str += "'" & ds1.Tables(0).Rows(n)("fitemname").ToString.Trim & "','礼品兑换','" & strBzsm & "'," & i.ToString.Trim & ")"
                    funExcuteSQL(str)
                End If
                Exit Sub
            End If
            '兑换价值起等于累计价值
            If dblValue = oldValue Then
                str = "update tb_card_itemdetail set fprice =1,fqty=0 where fno='" & i & "'"
                funExcuteSQL(str)
                If strFlag = "F" Then
                    '零售
                    str = "insert into tb_card_itemdetail_flow(fpackno,fpackname,fdjh,Fmcardno,fczy,fconsumeType,"
                    str += "fconsumetime,Fprice,Fqty,Fcmpno,flimittype,Fvalidlimit,Flimitdate,fitemtype,fitemno,fitemname,fopername,fremark,fxmid)" & vbCrLf
                    str += "values('" & ds1.Tables(0).Rows(n)("fpackno").ToString.Trim & "','" & ds1.Tables(0).Rows(n)("fpackname").ToString.Trim & "','" & strDjh.Trim & "',"
                    str += "'" & strIcCard.Trim & "','" & gPara.gstrUserName.Trim & "','兑换',getdate(),"
                    str += "1," & dblOrigValue * (-1).ToString & ",'" & gPara.gstrSSTCODE.Trim & "','指定日期',"
                    str += "'" & ds1.Tables(0).Rows(n)("Fvalidlimit").ToString.Trim & "','" & ds1.Tables(0).Rows(n)("Flimitdate").ToString.Trim & "',"
                    str += "'" & ds1.Tables(0).Rows(n)("fitemtype").ToString.Trim & "','" & ds1.Tables(0).Rows(n)("fitemno").ToString.Trim & "',"
                    str += "'" & ds1.Tables(0).Rows(n)("fitemname").ToString.Trim & "','礼品兑换','" & strBzsm & "'," & i.ToString.Trim & ")"
                    funExcuteSQL(str)
                End If
                Exit Sub
            End If
            '兑换价值起大于累计价值
            If dblValue > oldValue Then
                ' Rows used up along the way get no flow row of their own; only the row where the
                ' redemption ends writes one.
                dblValue = dblValue - oldValue
                str = "update tb_card_itemdetail set fprice =1,fqty=0 where fno='" & i & "'"
                funExcuteSQL(str)
            End If
        Next
    End Sub
    '该卡是否为会员卡，True/False
    Public Function GetIsIc(ByVal strIcCard As String) As Boolean
        ' True when the card exists for this company in any state, including lost or voided cards.
        ' Otherwise it shows a dialog and returns False.
        Dim strSql As String = ""
        Dim ds As DataSet
        strIcCard = SqlText(strIcCard)
        strSql = "select fmcardno,fclsno,fIssudate,fValiddate,fGsmoney,fDjmoney,fpoint,fmoney,fProcess, " & vbCrLf
        strSql += "fmobile,fpzh,fkhmc,flxr,fstate from tb_card_member with(nolock) " + vbCrLf
        strSql += " where fmcardno='" & strIcCard & "' and fcmpno='" + gPara.gstrSSTCODE.Trim + "'"
        ds = GetDataset(strSql)
        If ds.Tables(0).Rows.Count > 0 Then
            Return True
        Else
            MsgBox("该卡在系统中不存在,请核对!", MsgBoxStyle.Critical, "系统提示")
            Return False
        End If
    End Function
    '''''''''''''''''''''
    ''''会员到期积分清零
    '''''''''''''''''''
    Public Sub SetPointZero()
        '获取业务存储参数
        Dim strSql As String = ""
        ' Clears the points of active members whose fvaliddate has passed, but only when the
        ' 会员到期积分清零 parameter is 'T'. It copies those members into #tempGqhy and then, in one
        ' transaction, zeroes their fpoint, writes a negative flow row per points item, saves qty
        ' × price into fqtyback, zeroes the items and logs each card. Errors go to the error log
        ' instead of a dialog.
        Dim ds As DataSet
        Dim strDate As String = ""
        Dim strDate1 As String = ""
        Try
            If GetParaValue("会员到期积分清零") <> "T" Then
                Exit Sub
            End If
            ' The server date comes back as yyyy-mm-dd text (style 121 cut to 10 characters), so
            ' comparing these strings orders them by date.
            strDate = GetScalar("select convert(char(10),getdate(),121)").ToString.Trim
            strSql = "select fcsvalue from " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs with(nolock) where fcsmc='积分清零每天更新'"
            ds = GetDataset(strSql)
            If ds.Tables(0).Rows.Count = 0 Then
                strSql = "insert into " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs(fcstype,fcsmc,fcsvalue,fsm)values('CLUB','积分清零每天更新','','')"
                If Not ExecuteSQLCommand(strSql) Then
                    MsgBox("积分清零每天更新!", MsgBoxStyle.Exclamation, "系统提示")
                End If
            Else
                strDate1 = ds.Tables(0).Rows(0)("fcsvalue").ToString.Trim
            End If
            ' When the marker row was just created, strDate1 is still "" and compares lower than
            ' any date, so the marker is set to today. The clearing below runs whether or not the
            ' date changed.
            If strDate1 < strDate Then
                strSql = "update " + gPara.gstrSvwName.Trim + ".dbo.tb_ywcs set fcsvalue='" + strDate + "' where fcsmc='积分清零每天更新'"
                If Not ExecuteSQLCommand(strSql) Then
                    MsgBox("业务参数-积分清零每天更新失败!", MsgBoxStyle.Exclamation, "系统提示")
                End If
            End If
            '1 寻找已过到期日期的会员，放入临时表中
            DropTable("#tempGqhy")
            ' select * into creates #tempGqhy from the current member rows. The DropTable call
            ' before it removes any copy left by an earlier run.
            strSql = "select * into #tempGqhy from Tb_card_member with(nolock) where fcmpno='" + gPara.gstrSSTCODE.Trim + "' and  fstate='正常' and fvaliddate<getdate() and fpoint>0"
            If Not ExecuteSQLCommand(strSql) Then
                MsgBox("获得过期的会员信息失败!", MsgBoxStyle.Exclamation, "系统提示")
            End If
            '2 更新会员表，修改为０
            subBeginTransaction()
            strSql = "update Tb_card_member set fpoint=0 from Tb_card_member a with(nolock) join #tempGqhy b on a.fcmpno=b.fcmpno and a.fmcardno=b.fmcardno "
            subExcuteSQL(strSql)
            '更新电子会员卡
            strSql = "insert into tb_card_itemdetail_flow(fpackno,fpackname,fitemno,fitemname,fdjh,fitemtype,Fmcardno,fczy,fconsumeType,fconsumetime,Fqty,fprice,Fcmpno,flimittype," & vbCrLf
            strSql += "Fvalidlimit,fopername,flimitdate,fremark)" & vbCrLf
            ' Flow rows carry -1 × the item quantity plus fixed voucher text, so the flow table
            ' balances the points being cleared.
            strSql += "select a.fpackno,a.fpackname,a.fitemno,a.fitemname,'200108E0001',a.fitemtype,a.Fmcardno,'系统','兑换',getdate(),(-1)*a.Fqty,a.fprice,a.Fcmpno,a.flimittype," & vbCrLf
            strSql += "a.Fvalidlimit,a.fopername,a.flimitdate,'【积分自动清零】' + a.fremark " & vbCrLf
            strSql += "from Tb_card_ItemDetail a with(nolock) join #tempGqhy b on a.fcmpno=b.fcmpno and a.fmcardno=b.fmcardno " & vbCrLf
            strSql += "where a.fitemtype='积分' and a.fqty>0 "
            subExcuteSQL(strSql)
            '完善电子会员卡
            strSql = "update Tb_card_ItemDetail set fqtyback=a.fqty*a.fprice from Tb_card_ItemDetail a with(nolock) join #tempGqhy b on a.fcmpno=b.fcmpno and a.fmcardno=b.fmcardno " & vbCrLf
            strSql += "where a.fitemtype='积分' and a.fqty>0 "
            subExcuteSQL(strSql)
            '更新电子卡
            strSql = "update Tb_card_ItemDetail set fqty=0.0 from Tb_card_ItemDetail a with(nolock) join #tempGqhy b on a.fcmpno=b.fcmpno and a.fmcardno=b.fmcardno " & vbCrLf
            strSql += "where a.fitemtype='积分' and a.fqty>0 "
            subExcuteSQL(strSql)
            '3 写入系统日志
            strSql = "insert into sys_log(fxtmc,fgnmk,ffssj,ffsnr,fczy,fbzsm) "
            strSql += "select 'CLUB','积分自动清零',getdate(),"
            ' The log keeps only the part of the card number after the prefix. With a 2-character
            ' PIcStart and PIcLen 12, the SQL becomes substring(fmcardno,3,12-2).
            strSql += "'会员卡号 [' + substring(fmcardno,"
            strSql += PIcStart.Length + 1 & "," & PIcLen.ToString.Trim & "-" & PIcStart.Length.ToString.Trim & ") + '] 到期后当前积分 [' + ltrim(rtrim(str(fpoint))) +'] 被清零',"
            ' #tempGqhy still holds the points from before the update, so each log line shows the
            ' amount that was cleared.
            strSql += "'系统','积分自动清零' from #tempGqhy with(nolock) where fpoint>0 "
            subExcuteSQL(strSql)
            subEndTransaction()
            DropTable("#tempGqhy")
        Catch ex As Exception
            ' strSql holds the last statement built, and it is logged together with the exception
            ' text.
            WriteErrorTextNew("会员到期积分清零", ex.ToString.Trim + vbCrLf + strSql)
        End Try
    End Sub
End Module
