/*
 * Holds one MMS part: its bytes in a MemoryStream, plus a type, id, location and charset, with the
 * charset defaulting to gb2312. Both constructors are private, so instances come from the static
 * Create methods. These read a string, Base64 text, a stream, a byte array or a file into the
 * buffer. MmsBuilder reads the type, charset, id, location, Content and ContentLength to write
 * each part, and rebuilds parts through CreateFromBase64String. Dispose closes the buffer stream.
 */
using System;
using System.Text;
using System.IO;
using System.Security;
using System.ServiceModel;
using System.Xml.Serialization;
using System.ServiceModel.Channels;
namespace OpenMas
{
    #region MMS部分
    /// <summary>
    /// 彩信内容类
    /// </summary>
    public class MmsContent : IDisposable
    {
        /// <summary>
        /// Only the parameterless constructor sets the type, id and location fields. The byte-array
        /// constructor leaves them null until a Create method or the caller assigns them, and
        /// MmsBuilder.AddContent rejects a null type or an empty id.
        /// </summary>
        private MmsContentType _contentType;
        private String _contentId;
        private String _contentLocation;
        private String _charset;
        private MemoryStream byteOutput;
        private MmsContent()
        {
            _contentType = new MmsContentType();
            _contentId = "";
            _contentLocation = "";
            _charset = "gb2312";
            byteOutput = new MemoryStream();
        }
        /// <summary>
        /// A null content throws NullReferenceException at content.Length, which the IOException
        /// catch does not handle.
        /// </summary>
        private MmsContent(byte[] content)
        {
            _charset = "gb2312";
            byteOutput = new MemoryStream();
            try
            {
                // Later writes through Content rewind first, so they replace these bytes rather
                // than append to them.
                byteOutput.Write(content, 0, content.Length);
            }
            catch (IOException ex)
            {
                Console.WriteLine(ex);
            }
        }
        /// <summary>
        /// 彩信内容类型
        /// </summary>
        public MmsContentType ContentType
        {
            set { _contentType = value; }
            get { return _contentType; }
        }
        /// <summary>
        /// 彩信内容ID
        /// </summary>
        public String ContentId
        {
            set { _contentId = value; }
            get { return _contentId; }
        }
        /// <summary>
        /// 彩信内容地址
        /// </summary>
        public String ContentLocation
        {
            set { _contentLocation = value; }
            get { return _contentLocation; }
        }
        /// <summary>
        /// 彩信内容Charset
        /// </summary>
        public String Charset
        {
            set { _charset = value; }
            get { return _charset; }
        }
        /// <summary>
        ///彩信内容为字符串
        /// </summary>
        public String ContentString
        {
            get
            {
                // A null or empty charset is replaced, and stored, with the header name of the
                // system default encoding. Reading this property can therefore change Charset.
                if (string.IsNullOrEmpty(_charset))
                {
                    _charset = Encoding.Default.HeaderName;
                }
                // Decodes the whole buffer. An unknown charset name makes GetEncoding throw.
                return Encoding.GetEncoding(Charset).GetString(byteOutput.ToArray());
            }
        }
        /// <summary>
        ///彩信内容
        /// </summary>
        public byte[] Content
        {
            set
            {
                try
                {
                    // Replaces the old bytes. A null value throws at the Write before any byte
                    // changes, the catch swallows it, and the content is left unchanged.
                    byteOutput.Position = 0;
                    byteOutput.Write(value, 0, value.Length);
                    // SetLength trims leftover bytes when the new value is shorter. For example,
                    // writing 3 bytes over 10 leaves a length of 10 until this line cuts it to 3.
                    byteOutput.SetLength(value.Length);
                }
                catch (Exception)
                {
                }
            }
            // ToArray returns a new copy on each call, so changing the returned array does not
            // change the part.
            get { return byteOutput.ToArray(); }
        }
        /// <summary>
        ///彩信内容长度
        /// </summary>
        public int ContentLength
        {
            // Builds a copy of the buffer and returns its length, which is the same number as
            // Content.Length.
            get { return (byteOutput.ToArray()).Length; }

        }

        /// <summary>
        /// 设置彩信内容用字符串
        /// </summary>
        /// <param name="content"></param>
        /// <returns></returns>
        public static MmsContent CreateFromstring(String content)
        {
            // Encodes with "gb2312", the charset the part records.
            return new MmsContent(
                Encoding.GetEncoding("gb2312").GetBytes(content));
        }

        /// <summary>
        /// 设置彩信内容用指定编码字符串
        /// </summary>
        /// <param name="content"></param>
        /// <param name="charset"></param>
        /// <returns></returns>
        public static MmsContent CreateFromstring(String content, String charset)
        {
            MmsContent cents;
            try
            {
                // Tries the named charset first. If GetEncoding or GetBytes throws, for example on
                // an unknown name, the catch encodes the text with the system default encoding
                // instead. In both cases Charset records the requested name.
                cents = new MmsContent(Encoding.GetEncoding(charset).GetBytes(content));
                cents.Charset = charset;
                return cents;
            }
            catch (Exception)
            {
                cents = new MmsContent(Encoding.Default.GetBytes(content));
                cents.Charset = charset;
                return cents;
            }
        }
        /// <summary>
        /// 设置彩信内容用指定编码Base64字符串
        /// </summary>
        /// <param name="content"></param>
        /// <param name="charset"></param>
        /// <returns></returns>
        public static MmsContent CreateFromBase64String(String content,
                String charset)
        {
            // Decodes Base64 into the raw bytes; invalid Base64 throws FormatException, which is
            // not caught here. The charset is only recorded and is not applied to the bytes.
            MmsContent cents = new MmsContent(Convert.FromBase64String(content));
            cents.Charset = charset;
            return cents;
        }
        /// <summary>
        /// 设置彩信内容用流
        /// </summary>
        /// <param name="input"></param>
        /// <returns></returns>
        public static MmsContent CreateFromStream(Stream input)
        {
            using (MemoryStream outBuffer = new MemoryStream())
            {
                byte[] bytes = null;
                int b = 0;
                try
                {
                    // Copies byte by byte from the input's current position to its end. The input
                    // stream is left open.
                    while ((b = input.ReadByte()) != -1)
                    {
                        outBuffer.WriteByte((byte)b);
                    }
                    bytes = outBuffer.ToArray();
                }
                catch (IOException ex)
                {
                    Console.WriteLine(ex);
                }
                return new MmsContent(bytes);
            }
        }
        /// <summary>
        /// 设置彩信内容用流和长度
        /// </summary>
        /// <param name="input"></param>
        /// <param name="length"></param>
        /// <returns></returns>
        public static MmsContent CreateFromStream(Stream input, int length)
        {
            using (MemoryStream outBuffer = new MemoryStream())
            {
                using (MemoryStream outBuffer2 = new MemoryStream())
                {
                    byte[] bytes = null;
                    try
                    {
                        // Disposing the BinaryReader also closes input, even though the bytes are
                        // read straight from input and not through the reader.
                        using (BinaryReader br = new BinaryReader(input))
                        {
                            int b = 0;
                            while ((b = input.ReadByte()) != -1)
                            {
                                outBuffer.WriteByte((byte)b);
                            }
                            bytes = outBuffer.ToArray();
                            // Keeps only the first length bytes of what was read: with 100 bytes
                            // read and length 40, the part gets bytes 0 to 39. If length is larger
                            // than the number of bytes read, Write throws ArgumentException, which
                            // the IOException catch does not handle.
                            outBuffer2.Write(bytes, 0, length);
                        }
                    }
                    catch (IOException ex)
                    {
                        Console.WriteLine(ex);
                    }
                    // If an IOException stops the read, outBuffer2 is still empty and the part
                    // gets zero bytes.
                    bytes = outBuffer2.ToArray();
                    return new MmsContent(bytes);
                }
            }
        }
        /// <summary>
        /// 设置彩信内容用一个byte数组
        /// </summary>
        /// <param name="data"></param>
        /// <returns></returns>
        public static MmsContent CreateFromBytes(byte[] data)
        {
            // The array is copied into the part's own buffer, so later changes to data do not
            // affect the part.
            return new MmsContent(data);
        }
        /// <summary>
        ///设置彩信内容用一个文件路径
        /// </summary>
        /// <param name="fileName"></param>
        /// <returns></returns>
        public static MmsContent CreateFromFile(String fileName)
        {
            try
            {
                using (MemoryStream outBuffer = new MemoryStream())
                {
                    using (FileStream fi = new FileStream(
                                fileName, FileMode.Open, FileAccess.Read))
                    {
                        byte[] bytes = null;
                        // Reads in 1024-byte blocks until Read returns 0.
                        Byte[] buf = new Byte[1024];
                        int count;
                        while ((count = fi.Read(buf, 0, buf.Length)) > 0)
                        {
                            outBuffer.Write(buf, 0, count);
                        }
                        bytes = outBuffer.ToArray();
                        outBuffer.Close();
                        MmsContent cents = new MmsContent(bytes);
                        // The extension chooses the type, compared in any letter case after the
                        // dot is removed: photo.JPG and photo.jpeg both give image/jpeg. An
                        // extension not in this list, or no extension, leaves ContentType null,
                        // which MmsBuilder.AddContent rejects.
                        String subfix = Path.GetExtension(fileName);
                        subfix = subfix.Replace(".", "");
                        if (subfix.Equals("GIF", StringComparison.OrdinalIgnoreCase))
                        {
                            cents.ContentType = MmsConst.GIF;
                        }
                        else if (subfix.Equals("AMR", StringComparison.OrdinalIgnoreCase))
                        {
                            cents.ContentType = MmsConst.AMR;
                        }
                        else if (subfix.Equals("JPEG", StringComparison.OrdinalIgnoreCase))
                        {
                            cents.ContentType = MmsConst.JPEG;
                        }
                        else if (subfix.Equals("JPG", StringComparison.OrdinalIgnoreCase))
                        {
                            cents.ContentType = MmsConst.JPEG;
                        }
                        else if (subfix.Equals("MID", StringComparison.OrdinalIgnoreCase))
                        {
                            cents.ContentType = MmsConst.MIDI;
                        }
                        else if (subfix.Equals("MIDI", StringComparison.OrdinalIgnoreCase))
                        {
                            cents.ContentType = MmsConst.MIDI;
                        }
                        else if (subfix.Equals("PNG", StringComparison.OrdinalIgnoreCase))
                        {
                            cents.ContentType = MmsConst.PNG;
                        }
                        else if (subfix.Equals("SMIL", StringComparison.OrdinalIgnoreCase))
                        {
                            cents.ContentType = MmsConst.SMIL;
                        }
                        else if (subfix.Equals("TXT", StringComparison.OrdinalIgnoreCase))
                        {
                            cents.ContentType = MmsConst.TEXT;
                        }
                        else if (subfix.Equals("TEXT", StringComparison.OrdinalIgnoreCase))
                        {
                            cents.ContentType = MmsConst.TEXT;
                        }
                        else if (subfix.Equals("WBMP", StringComparison.OrdinalIgnoreCase))
                        {
                            cents.ContentType = MmsConst.WBMP;
                        }
                        // Both location and id are the bare file name, so img/a.gif gives a.gif.
                        // Two files with the same name in different folders therefore get the same
                        // id.
                        cents.ContentLocation = Path.GetFileName(fileName);
                        cents.ContentId = Path.GetFileName(fileName);

                        return cents;
                    }
                }
            }
            catch (IOException ex)
            {
                Console.WriteLine(ex);
                return null;
            }
        }
        public override String ToString()
        {
            StringBuilder sb = new StringBuilder();

            sb.AppendLine("ContentType=" + this.ContentType);
            sb.AppendLine("ContentID=" + this.ContentId);
            sb.AppendLine("ContentLocation=" + this.ContentLocation);
            sb.AppendLine("Charset=" + this.Charset);
            // Prints the bytes decoded with Charset, so a binary part such as an image shows as
            // unreadable text.
            sb.AppendLine("byteOutput=" + this.ContentString);
            return sb.ToString();
        }

        /// <summary>
        /// Closes the buffer only when disposing is true; this class has no finalizer, so the false
        /// path does nothing.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (disposing)
            {
                if (byteOutput != null)
                {
                    byteOutput.Close();
                }
            }
        }
        #region IDisposable 成员

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        #endregion
    }
    #endregion
}
