Imports System.IO

<Collection("Programm")>
Public Class StartTests

    <Fact>
    Sub ErsterStartKopiertDateienUndOeffnetDasFreewareKassenbuch()
        Dim home As String = Programm.Starten()
        Assert.True(File.Exists(home & "/Cashbook/cfg/spa.spa"))
        Assert.True(File.Exists(home & "/Cashbook/cfg/Cashbook.cfg"))
        Assert.True(File.Exists(home & "/Cashbook/Cashbook.sdf"))
        Programm.Ausfuehren(Sub()
                                Assert.True(Forms.Form1.Visible)
                                Assert.Equal("Cashbook.sdf", mVar.Dateiname)
                                Assert.False(mVar.Pro)
                                Assert.Equal(mSprache.SPR(0), Forms.Form1.BT_Beenden.Text)
                            End Sub)
    End Sub

End Class
