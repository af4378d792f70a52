' Edits mail text blocks stored in the Mailbausteine table, where each row is identified by the
' combination of Bezeichnung, Typ and Verweis and holds a plain text and an HTML text. Choosing a
' name in lstBausteine fills lstTexte with one "Typ Verweis" entry per row. Choosing an entry
' there loads its two texts and puts its Typ and Verweis back into the combo boxes. Typ choices
' come from Schlagworttypen, and Verweis choices come from the Systematiken codes of the current
' Typ. Every database method shares dbConn, opens it when it is not open, and prefixes the table
' name with the owner returned by getTableOwner when that is non-empty; commands use positional ?
' placeholders, so parameters must be added in placeholder order.
Imports System.Data.OleDb

Friend Class dlgTextblock

    ''' <summary>
    ''' Saves the current texts under the selected name and the chosen Typ and Verweis. It deletes
    ''' any row with that key and then inserts a fresh one, so saving twice leaves one row rather
    ''' than two. Without a selected name, the key uses an empty Bezeichnung.
    ''' </summary>
    Public Sub UpdateMailbaustein()
        Dim sBezeichnung, sTyp, sVerweis, sText, sHTML As String
        Dim dbComm As OleDbCommand
        Dim tBaust, sTab As String


        sBezeichnung = lstBausteine.SelectedItem

        sVerweis = cmbVerweis.Text
        sTyp = cmbTyp.Text
        sText = txtText.Text
        sHTML = txtHTML.Text

        ' Typ and Verweis must both be set, while empty text boxes are accepted and stored as
        ' empty strings.
        If sTyp = "" Or sVerweis = "" Then
            MsgBox("Bitte wählen Sie vor dem Speichern eine Typ und Verweis aus und bearbeiten Sie den Text.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        'Über Variable kann man unter Access mehr erreichen!
        tBaust = "Mailbausteine"

        sTab = getTableOwner(tBaust)

        'Verbindung zur DB herstellen
        If dbConn.State <> ConnectionState.Open Then
            dbConn.Open()
        End If

        If sTab <> "" Then
            ' Example: an owner X turns the table into X.Mailbausteine, while an empty owner
            ' leaves the bare name.
            tBaust = sTab & "." & tBaust
        End If

        dbComm = New OleDbCommand("DELETE FROM " & tBaust & " WHERE Bezeichnung = ? AND Typ = ? AND Verweis = ? ", dbConn)
        dbComm.Parameters.AddWithValue("?", If(sBezeichnung, ""))
        dbComm.Parameters.AddWithValue("?", sTyp)
        dbComm.Parameters.AddWithValue("?", sVerweis)
        dbComm.ExecuteNonQuery()


        ' The insert supplies the same three key values as the delete above, in the same order,
        ' followed by the two texts.
        dbComm = New OleDbCommand("INSERT INTO " & tBaust & "(Bezeichnung,Typ,Verweis,Inhalt,InhaltHTML) VALUES(?,?,?,?,?)", dbConn)
        dbComm.Parameters.AddWithValue("?", If(sBezeichnung, ""))
        dbComm.Parameters.AddWithValue("?", sTyp)
        dbComm.Parameters.AddWithValue("?", sVerweis)
        dbComm.Parameters.AddWithValue("?", sText)
        dbComm.Parameters.AddWithValue("?", sHTML)
        dbComm.ExecuteNonQuery()

        ' Reloads lstTexte so that a newly created Typ/Verweis combination appears under the name.
        FillTexteList()
    End Sub
    ''' <summary>
    ''' Loads the texts of the entry selected in lstTexte for the name selected in lstBausteine.
    ''' </summary>
    Public Sub ShowBaustein()
        If lstTexte.SelectedIndex < 0 Then Exit Sub

        Dim dbComm As OleDbCommand
        Dim dbReader As OleDbDataReader
        Dim tBaust, sTab As String


        ' An entry has the form Typ, space, Verweis, as built by FillTexteList. The first token is
        ' taken as Typ and the remaining tokens are rejoined with single spaces, so "K Abc Def"
        ' gives Typ "K" and Verweis "Abc Def".
        Dim vArr() As String = lstTexte.SelectedItem.ToString().Split(" "c)
        Dim sTyp As String = vArr(0)
        Dim sVerweis As String = ""

        For i = 1 To vArr.GetUpperBound(0)
            sVerweis = sVerweis & vArr(i) & " "
        Next
        sVerweis = Trim(sVerweis)

        'Über Variable kann man unter Access mehr erreichen!
        tBaust = "Mailbausteine"

        sTab = getTableOwner(tBaust)

        'Verbindung zur DB herstellen
        If dbConn.State <> ConnectionState.Open Then
            dbConn.Open()
        End If

        If sTab <> "" Then
            tBaust = sTab & "." & tBaust
        End If



        dbComm = New OleDbCommand("Select Inhalt,InhaltHTML FROM " & tBaust & " WHERE Bezeichnung = ? AND Typ = ? AND Verweis = ? ", dbConn)
        ' CStr yields Nothing when no name is selected, and the If replaces that with an empty
        ' string.
        dbComm.Parameters.AddWithValue("?", If(CStr(lstBausteine.SelectedItem), ""))
        dbComm.Parameters.AddWithValue("?", sTyp)
        dbComm.Parameters.AddWithValue("?", sVerweis)
        dbReader = dbComm.ExecuteReader
        ' GetString requires both columns to hold non-null text; a missing row leaves both texts.
        If dbReader.Read() Then
        txtText.Text = dbReader.GetString(0)
        txtHTML.Text = dbReader.GetString(1)
        End If
        dbReader.Close()

        ' Typ is set before Verweis because a Typ text matching an item can change the selection,
        ' which reloads the Verweis choices through FillVerweisList; the Verweis text is applied
        ' only after that.
        cmbTyp.Text = sTyp
        cmbVerweis.Text = sVerweis

    End Sub

    ''' <summary>
    ''' Lists every row of the selected name as "Typ Verweis", sorted by Verweis. ShowBaustein and
    ''' Button2_Click split these entries back into the key.
    ''' </summary>
    Public Sub FillTexteList()
        Dim dbComm As OleDbCommand
        Dim dbReader As OleDbDataReader
        Dim tBaust, sTab As String


        'Über Variable kann man unter Access mehr erreichen!
        tBaust = "Mailbausteine"

        sTab = getTableOwner(tBaust)

        'Verbindung zur DB herstellen
        If dbConn.State <> ConnectionState.Open Then
            dbConn.Open()
        End If

        If sTab <> "" Then
            tBaust = sTab & "." & tBaust
        End If

        dbComm = New OleDbCommand("Select Typ,Verweis FROM " & tBaust & " WHERE Bezeichnung = ? Order By Verweis", dbConn)
        dbComm.Parameters.AddWithValue("?", If(CStr(lstBausteine.SelectedItem), ""))
        dbReader = dbComm.ExecuteReader
        ' The list is cleared only after the query has run, so a failing ExecuteReader leaves the
        ' old entries in place.
        lstTexte.Items.Clear()
        Do While dbReader.Read
            lstTexte.Items.Add(dbReader("Typ") & " " & dbReader("Verweis"))
        Loop
        dbReader.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds lstBausteine from the distinct names present in the table, so a name stays listed
    ''' only while at least one row carries it.
    ''' </summary>
    Public Sub FillBausteinList()
        Dim dbComm As OleDbCommand
        Dim dbReader As OleDbDataReader
        Dim tBaust, sTab As String


        'Über Variable kann man unter Access mehr erreichen!
        tBaust = "Mailbausteine"

        sTab = getTableOwner(tBaust)

        'Verbindung zur DB herstellen
        If dbConn.State <> ConnectionState.Open Then
            dbConn.Open()
        End If

        If sTab <> "" Then
            tBaust = sTab & "." & tBaust
        End If

        dbComm = New OleDbCommand("Select DISTINCT Bezeichnung FROM " & tBaust & " ORDER By Bezeichnung")
        dbComm.Connection = dbConn
        dbReader = dbComm.ExecuteReader
        lstBausteine.Items.Clear()
        Do While dbReader.Read
            lstBausteine.Items.Add(dbReader(0))
        Loop
        dbReader.Close()
    End Sub

    ''' <summary>
    ''' Fills the Verweis choices with the Systematiken codes whose Typ equals the current Typ text;
    ''' an empty Typ text is passed as is.
    ''' </summary>
    Public Sub FillVerweisList()
        Dim dbComm As OleDbCommand
        Dim dbReader As OleDbDataReader
        Dim tBaust, sTab As String

        'Über Variable kann man unter Access mehr erreichen!
        tBaust = "Systematiken"

        sTab = getTableOwner(tBaust)

        'Verbindung zur DB herstellen
        If dbConn.State <> ConnectionState.Open Then
            dbConn.Open()
        End If

        If sTab <> "" Then
            tBaust = sTab & "." & tBaust
        End If

        dbComm = New OleDbCommand("Select Code FROM " & tBaust & " WHERE Typ = ? ORDER By Code")
        dbComm.Parameters.AddWithValue("?", cmbTyp.Text)
        dbComm.Connection = dbConn
        dbReader = dbComm.ExecuteReader
        cmbVerweis.Items.Clear()
        Do While dbReader.Read
            cmbVerweis.Items.Add(dbReader(0))
        Loop
        dbReader.Close()
    End Sub


    ''' <summary>
    ''' Fills the given combo box with the type abbreviations from Schlagworttypen, leaving out
    ''' types whose Typaufbau is '-1'.
    ''' </summary>
    Public Sub FillTypList(ByVal lst As ComboBox)
        Dim dbComm As OleDbCommand
        Dim dbReader As OleDbDataReader
        Dim tBaust, sTab As String


        'Über Variable kann man unter Access mehr erreichen!
        tBaust = "Schlagworttypen"

        sTab = getTableOwner(tBaust)

        'Verbindung zur DB herstellen
        If dbConn.State <> ConnectionState.Open Then
            dbConn.Open()
        End If

        If sTab <> "" Then
            ' This gives the same qualified name as prefixing tBaust, since tBaust still holds
            ' Schlagworttypen here.
            tBaust = sTab & ".Schlagworttypen"
        End If

        dbComm = New OleDbCommand("Select Typkürzel FROM " & tBaust & " WHERE Typaufbau<>'-1' ORDER By Typkürzel")
        dbComm.Connection = dbConn
        dbReader = dbComm.ExecuteReader
        lst.Items.Clear()
        Do While dbReader.Read
            lst.Items.Add(dbReader(0))
        Loop
        dbReader.Close()
    End Sub


    ''' <summary>
    ''' Connect runs first, and the lists are filled only when the connection is open afterwards.
    ''' The Verweis choices are not loaded here; they are loaded once a Typ is selected.
    ''' </summary>
    Private Sub dlgTextblock_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'Die Liste der Textbausteine einlesen / Verbindung zu den Tabellen herstellen
        Connect()

        If dbConn.State <> ConnectionState.Open Then
            dbConn.Open()
        End If

        If dbConn.State = ConnectionState.Open Then
            FillTypList(cmbTyp)
            FillBausteinList()

        End If

    End Sub

    ''' <summary>
    ''' Hands both texts to the HTMLEditor and copies the edited versions back only on OK. The
    ''' changes reach the database only through Save.
    ''' </summary>
    Private Sub cmdEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEdit.Click
        Dim frmH As New HTMLEditor
        frmH.EditorHTML = txtHTML.Text
        frmH.EditorText = txtText.Text

        If frmH.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtHTML.Text = frmH.EditorHTML
            txtText.Text = frmH.EditorText
        End If
    End Sub
    Private Sub cmbTyp_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbTyp.SelectedIndexChanged
        FillVerweisList()
    End Sub

    Private Sub lstBausteine_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstBausteine.SelectedIndexChanged
        FillTexteList()
    End Sub

    Private Sub lstTexte_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstTexte.SelectedIndexChanged
        ShowBaustein()
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        UpdateMailbaustein()
    End Sub

    Private Sub cmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
        'Einen neuen Baustein anlegen dazu die Bezeichnung abfragen:
        Dim sBez As String

        sBez = InputBox("Bitte geben Sie eine Bezeichnung für den Mailbaustein ein:", "Neuer Mailbaustein")

        ' The new name is only added to the list. It is stored once a text is saved under it, and
        ' FillBausteinList drops it again if the names are reloaded before then.
        If sBez <> "" Then lstBausteine.Items.Add(sBez)
    End Sub

    ''' <summary>
    ''' Renames by rewriting Bezeichnung on every row that carries the old name, then reloads the
    ''' names.
    ''' </summary>
    Private Sub cmdRename_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRename.Click
        If lstBausteine.SelectedIndex < 0 Then Exit Sub
        Dim sBez As String = lstBausteine.SelectedItem
        Dim sNewBez As String
        Dim sTab As String
        Dim tBaust As String
        Dim dbComm As OleDbCommand

        sNewBez = InputBox("Bitte geben Sie eine neue Bezeichnung für den Mailbaustein ein:", "Mailbaustein umbenennen")
        ' Cancelling the input box returns an empty string, which ends the rename without touching
        ' the table.
        If sNewBez = "" Then Exit Sub


        'Über Variable kann man unter Access mehr erreichen!
        tBaust = "Mailbausteine"

        sTab = getTableOwner(tBaust)

        'Verbindung zur DB herstellen
        If dbConn.State <> ConnectionState.Open Then
            dbConn.Open()
        End If

        If sTab <> "" Then
            tBaust = sTab & "." & tBaust
        End If


        dbComm = New OleDbCommand("UPDATE " & tBaust & " SET Bezeichnung = ? WHERE Bezeichnung = ?", dbConn)
        dbComm.Parameters.AddWithValue("?", sNewBez)
        dbComm.Parameters.AddWithValue("?", If(sBez, ""))
        dbComm.ExecuteNonQuery()
        FillBausteinList()

    End Sub

    ''' <summary>
    ''' Removes every row of the selected name, that is, all of its Typ/Verweis texts.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
        If lstBausteine.SelectedIndex < 0 Then Exit Sub
        Dim sBez As String = lstBausteine.SelectedItem
        Dim sTab As String
        Dim tBaust As String
        Dim dbComm As OleDbCommand

        ' Only Yes deletes; No and Cancel both leave the data unchanged.
        If MsgBox("Soll der Mailbaustein '" & sBez & "' wirklich gelöscht werden?", MsgBoxStyle.Question + vbYesNoCancel, "Mailbaustein löschen") = MsgBoxResult.Yes Then
            'Vorher aus der Datenbank löschen
            'Über Variable kann man unter Access mehr erreichen!
            tBaust = "Mailbausteine"

            sTab = getTableOwner(tBaust)

            'Verbindung zur DB herstellen
            If dbConn.State <> ConnectionState.Open Then
                dbConn.Open()
            End If

            If sTab <> "" Then
                tBaust = sTab & "." & tBaust
            End If


            dbComm = New OleDbCommand("DELETE FROM " & tBaust & " WHERE Bezeichnung = ?", dbConn)
            dbComm.Parameters.AddWithValue("?", If(sBez, ""))
            dbComm.ExecuteNonQuery()
            FillBausteinList()

        End If
    End Sub

    ''' <summary>
    ''' Deletes only the one text chosen in lstTexte. It is keyed by the selected name and by the
    ''' Typ and Verweis parsed from the entry the same way as in ShowBaustein.
    ''' </summary>
    Private Sub Button2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button2.Click
        If lstTexte.SelectedIndex < 0 Then Exit Sub
        Dim sBez As String = lstTexte.SelectedItem
        Dim sTab As String
        Dim tBaust As String
        Dim dbComm As OleDbCommand


        If MsgBox("Soll der Text für '" & sBez & "' wirklich gelöscht werden?", MsgBoxStyle.Question + vbYesNoCancel, "Text löschen") = MsgBoxResult.Yes Then
            'Vorher aus der Datenbank löschen
            'Über Variable kann man unter Access mehr erreichen!
            Dim vArr() As String = lstTexte.SelectedItem.ToString().Split(" "c)
            Dim sTyp As String = vArr(0)
            Dim sVerweis As String = ""

            For i = 1 To vArr.GetUpperBound(0)
                sVerweis = sVerweis & vArr(i) & " "
            Next
            sVerweis = Trim(sVerweis)

            tBaust = "Mailbausteine"

            sTab = getTableOwner(tBaust)

            'Verbindung zur DB herstellen
            If dbConn.State <> ConnectionState.Open Then
                dbConn.Open()
            End If

            If sTab <> "" Then
                tBaust = sTab & "." & tBaust
            End If


            dbComm = New OleDbCommand("DELETE FROM " & tBaust & " WHERE Bezeichnung = ? AND Typ = ? AND Verweis = ?", dbConn)
            dbComm.Parameters.AddWithValue("?", If(CStr(lstBausteine.SelectedItem), ""))
            dbComm.Parameters.AddWithValue("?", sTyp)
            dbComm.Parameters.AddWithValue("?", sVerweis)
            dbComm.ExecuteNonQuery()
            ' Only lstTexte is refreshed, so the name stays in lstBausteine until the names are
            ' reloaded, even if this was its last row.
            FillTexteList()
        End If
    End Sub

    Private Sub GroupBox1_Enter(sender As Object, e As EventArgs) Handles GroupBox1.Enter

    End Sub
End Class
