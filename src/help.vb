''' <summary>
''' A short text on what the main window's buttons do.
''' </summary>
Public Class help
    ''' <summary>
    ''' The help text is filled in on Load rather than set in the designer, so it is written
    ''' whenever the form is created; HelpAndAboutOpenAndClose checks that the copy-deleting entry
    ''' appears in it.
    ''' </summary>
    Private Sub help_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The lines are joined with vbCrLf because a multiline TextBox breaks lines only on CR LF.
        ' The doubled vbCrLf leaves one blank line between the list buttons and the other actions.
        TextBox1.Text = "Figyelt fájlok és Figyelt mappák:" & vbCrLf &
            "- Hozzáadás: új fájl vagy mappa figyelése; a megjelenő ablakban adható meg, hogy változáskor számozott biztonsági mentés (név_b0, név_b1, ...), tükörmásolat vagy FTP/SFTP feltöltés készüljön." & vbCrLf &
            "- Módosítás: a kiválasztott elem beállításainak módosítása." & vbCrLf &
            "- Törlés: a figyelés megszüntetése." & vbCrLf &
            "- Megnyitás: a fájl vagy mappa megnyitása az intézőben." & vbCrLf &
            "- Másolatok törlése: a kiválasztott elem mentéseinek, tükörmásolatainak vagy feltöltött másolatainak törlése." & vbCrLf & vbCrLf &
            "Egyéb:" & vbCrLf &
            "- A számítógép neve: ezen a néven érik el a csoport többi számítógépének küldései." & vbCrLf &
            "- Beállítások: a csoport helye, a szerver címe, a tálcán futás." & vbCrLf &
            "- Függőben levő fájlküldések: a másoktól érkezett fájlok fogadása vagy elutasítása." & vbCrLf &
            "- Feltöltési hely megnyitása: a feltöltés helyének megnyitása." & vbCrLf &
            "- Fájl küldése: egy fájl feltöltése és a címzettek értesítése."
    End Sub

    ''' <summary>
    ''' This only closes the form and sets no DialogResult. The test only checks that the form stops
    ''' being visible.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.Close()
    End Sub
End Class
