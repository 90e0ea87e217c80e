Imports System.IO

<Collection("Programm")>
Public Class StartTests

    <Fact>
    Sub ErsterStartKopiertDateienUndOeffnetDasFreewareKassenbuch()
        Dim gefragt As Boolean = False
        Programm.Antwort(Of fPassword)(Sub(f)
                                           gefragt = True
                                           f.BT_Abbruch.PerformClick()
                                       End Sub)
        Dim home As String = Programm.Starten(antwortenBehalten:=True)
        Assert.True(File.Exists(home & "/Cashbook/cfg/spa.spa"))
        Assert.True(File.Exists(home & "/Cashbook/cfg/Cashbook.cfg"))
        Assert.True(File.Exists(home & "/Cashbook/Cashbook.sdf"))
        Programm.Ausfuehren(Sub()
                                Assert.True(Forms.Form1.Visible)
                                Assert.Equal("Cashbook.sdf", mVar.Dateiname)
                                Assert.False(mVar.Pro)
                                Assert.Equal(mSprache.SPR(0), Forms.Form1.BT_Beenden.Text)
                                Assert.Same(Forms.Form1.BindingSource1, Forms.Form1.DGV_1.DataSource)
                            End Sub)
        Assert.False(gefragt)
    End Sub

End Class
