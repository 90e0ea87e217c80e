''' <summary>
''' Shows the project's contact data from mVar on Form1's labels, each value trimmed, plus the
''' project name as text SPR(15) and the file name without its extension; SPR must already be filled
''' by mSprache.Laden.
''' </summary>
Module mProjektDatenAnzeigen

    Sub main()
        ProjektDatenAufFormAnzeigen()
    End Sub

    Private Sub ProjektDatenAufFormAnzeigen()
        Form1.LB_Firma.Text = Trim(mVar.Firma)
        Form1.LB_Name.Text = Trim(mVar.Vorname) & " " & Trim(mVar.Name)
        Form1.LB_Strasse.Text = Trim(mVar.Strasse)
        Form1.LB_Ort.Text = Trim(mVar.PLZ) & " " & Trim(mVar.Ort)
        Form1.LB_Tel.Text = Trim(mVar.Tel)
        Form1.LB_Projektname.Text = SPR(15) & " " & System.IO.Path.GetFileNameWithoutExtension(mVar.Dateiname)
    End Sub
End Module
