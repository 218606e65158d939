Imports System.IO
Imports Xunit
Imports MC

''' <summary>
''' The card paths of modIC that issuing a card (FrmIcOperateFK) and reading it on the other card
''' screens rest on, run through modIC on the card reader stand-in, each with a new card.
''' </summary>
Public Class CardReaderTests
    Implements IDisposable

    Private ReadOnly cardFile As String = Path.Combine(Path.GetTempPath(), "mc-card-" & Guid.NewGuid().ToString("N") & ".txt")

    Public Sub New()
        Environment.SetEnvironmentVariable("MC_CARD_FILE", cardFile)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        File.Delete(cardFile)
    End Sub

    <Fact>
    Public Sub ContactlessCardIssuedReadsBack()
        Assert.True(dev_init())
        Assert.NotEqual("-1", m1_getCarNo())
        Assert.True(m1_init(True))
        Assert.True(rf_WriteText(36, "MC000000123"))
        Assert.NotEqual("-1", m1_getCarNo())
        Assert.Equal("MC000000123", rf_ReadText(36).Substring(0, 11))
    End Sub

    <Fact>
    Public Sub ContactlessCardStillOnFactoryKeyIsRefused()
        Assert.True(dev_init())
        Assert.NotEqual("-1", m1_getCarNo())
        Assert.False(m1_init_CSH())
    End Sub

    <Fact>
    Public Sub ContactCardIssuedReadsBack()
        Assert.True(rd_Prepar(0, 9600))
        Assert.True(rd_initIC("FFFF"))
        Assert.True(rd_swr4428("PP", 27, 11, "MC000000456"))
        Assert.Equal("MC000000456", rd_GetDataRd4428(27, 11, ""))
    End Sub

    <Fact>
    Public Sub ContactCardWrongSecretIsRefused()
        Assert.True(rd_Prepar(0, 9600))
        Assert.True(rd_initIC("FFFF"))
        Assert.False(rd_csc4428("QQ"))
        Assert.True(rd_csc4428("PP"))
    End Sub
End Class
