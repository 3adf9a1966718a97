' Loads one sheet of a workbook into the grid and acts on the PDF and DXF paths held in the
' selected rows: it can open them, print them, copy them into folders of limited size, zip them,
' and attach a zip to a new mail item. Loading goes from CaricaFileExcel to CaricaDatiDaXLS, which
' fills xlsDataTable from the sheet; CaricaFileExcel then sets up the columns and button editors
' and restores the saved layout. Each of the two sheets, "dc" and "sp", has its own layout file in
' the temp folder, and SalvaLayout also records which sheet was shown so the next load can reopen
' it. CercaPercorsi sets pkFullFilePath, which every zipping method needs, and the constructor
' runs it.
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors
Imports System.IO

Public Class GestioneDisegni
    ''' <summary>
    ''' Holds the late-bound workbook object opened in CaricaDatiDaXLS and closed at the end of that
    ''' method.
    ''' </summary>
    Dim wkb
    Dim FullFileNameXls As String
    Dim xlsDataTable As DataTable
    Dim startXlsDataTable As DataTable

    ''' <summary>
    ''' Each sheet's layout file sits in its own temp subfolder, which is created just before a save
    ''' if it does not exist.
    ''' </summary>
    Dim fileNameSp As String = Path.Combine(Path.GetTempPath, "sp\XtraGrid_SaveLayoutToXML.xml")
    Dim fileNameDc As String = Path.Combine(Path.GetTempPath, "dc\XtraGrid_SaveLayoutToXML.xml")
    Dim dbiInstallationPath As String
    Dim pkFullFilePath As String
    ''' <summary>
    ''' Set to True only when one of the registry keys in CercaPercorsi gave an installation path;
    ''' exShowon reads the command-line file only then.
    ''' </summary>
    Dim blnDBI As Boolean
    ''' <summary>
    ''' Stores the name of the sheet that was shown when SalvaLayout last ran.
    ''' </summary>
    Dim tmpFileLastSheet As String = Path.Combine(Path.GetTempPath, "lastSheet.txt")
    ''' <summary>
    ''' Set only by ApriFileRDA, after the user picks a file.
    ''' </summary>
    Public blnCaricato As Boolean = False

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        CaricaNomiFogli()
        CercaPercorsi()
    End Sub
    ''' <summary>
    ''' The default "dc" set here matches the sheet that CaricaFileExcel falls back to.
    ''' </summary>
    Private Sub CaricaNomiFogli()
        Form1.RepositoryItemComboBox1.Items.Add("dc")
        Form1.RepositoryItemComboBox1.Items.Add("sp")
        Form1.RepositoryItemComboBox1.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor

        Form1.BarEditItem1.EditValue = "dc"
        Form1.BarEditItem1.Caption = "Foglio caricato"
        Form1.BarEditItem1.Description = "Seleziona foglio da caricare"

    End Sub
    Public Sub ApriFileRDA()


        Dim od As New OpenFileDialog
        od.ShowDialog()
        ' Cancelling the dialog leaves FileName empty, so nothing is loaded and blnCaricato keeps
        ' its value.
        If od.FileName <> "" Then
            Me.FullFileNameXls = od.FileName
            CaricaFileExcel()
            blnCaricato = True
        End If


    End Sub
    ''' <summary>
    ''' Copies the PDF and DXF files of each selected row into the chosen folder. When the running
    ''' byte count passes the limit, it zips the current folder and moves on to a new numbered
    ''' sibling folder. Example with a limit of 8,000,000: PDFs of 5,000,000 and 4,000,000 bytes
    ''' give 9,000,000, so the first folder is zipped, "X_1" is created and the count restarts at
    ''' 4,000,000.
    ''' </summary>
    Public Sub CopiaFilePdf()
        Dim maxFolderDimByte As Int64 = 8000000
        Dim toPath As String
        Dim estSeqFolder As Int16 = 0
        Dim byteContati As Int64 = 0
        Dim fd As New FolderBrowserDialog
        fd.Description = "Seleziona la cartella di destinazione dei file"
        fd.ShowDialog()
        ' Error trapping covers only the read of SelectedPath. Cancelling the dialog gives an
        ' empty path, so the copy is skipped.
        On Error Resume Next
        toPath = fd.SelectedPath
        If Err.Number <> 0 Then
            MsgBox(Err.Description, MsgBoxStyle.Information)
            MsgBox("file non copiato")
            Exit Sub
        End If
        On Error GoTo 0
        If toPath <> "" Then
            Dim nomeBaseCartella As String = toPath
            Dim drv As DataRow
            Dim fileName As String
            Dim fileInfo As System.IO.FileInfo
            Dim rigaIndex As Integer
            Dim dimen As Int64

            For Each rigaIndex In gridView1.GetSelectedRows()
                drv = gridView1.GetDataRow(rigaIndex)
                fileName = drv("File PDF").ToString
                If fileName <> "" Then
                    If File.Exists(fileName) Then
                        fileInfo = My.Computer.FileSystem.GetFileInfo(fileName)
                        dimen = fileInfo.Length
                        byteContati += dimen
                        ' Only the PDF's size is tested before copying. DXF sizes are added after
                        ' they are copied and are checked against the limit only when the next
                        ' row's PDF comes.
                        If byteContati > maxFolderDimByte Then
                            'crea zip per la cartella precedente
                            ZippaFileInCartella(toPath)

                            estSeqFolder += 1
                            'crea nuova cartella
                            System.IO.Directory.CreateDirectory(String.Concat(nomeBaseCartella, "_", estSeqFolder.ToString))
                            ' Each folder name is built from the first folder chosen plus the
                            ' sequence number, so the names are "X_1", "X_2" and not "X_1_2".
                            toPath = String.Concat(nomeBaseCartella, "_", estSeqFolder.ToString)
                            ' The count restarts at the size of the PDF that caused the split,
                            ' because that PDF is the first file in the new folder.
                            byteContati = dimen
                        End If

                        ' Overwrite is on, so a file with the same name already in the folder is
                        ' replaced.
                        File.Copy(fileName, Path.Combine(toPath, Path.GetFileName(fileName)), True)
                        'verifica se è stato inserito il file dxf
                        If IsDBNull(drv("File DXF")) = False Then
                            'copia il file dxf
                            If drv("File DXF") <> "" Then
                                Dim filesDxf() As String
                                ' The DXF cell can hold several paths joined by ";", the format
                                ' that buttonDXF_ButtonClick writes; empty pieces are skipped.
                                filesDxf = drv("File DXF").ToString.Split(";")
                                Dim strDxf As String
                                For Each strDxf In filesDxf
                                    If strDxf <> "" Then
                                        File.Copy(strDxf, Path.Combine(toPath, Path.GetFileName(strDxf)), True)
                                        fileInfo = My.Computer.FileSystem.GetFileInfo(strDxf)
                                        dimen = fileInfo.Length
                                        byteContati += dimen
                                    End If
                                Next

                            End If
                        End If

                    Else
                        MsgBox("File " & fileName & " non trovato", MsgBoxStyle.OkOnly)

                    End If
                End If
            Next
            ' The last folder is never zipped inside the loop, so it is zipped here; this also
            ' runs when no rows are selected.
            ZippaFileInCartella(toPath)
        End If

    End Sub
    Public Sub ApriFileSelezionati()
        Dim rows() As Integer = gridView1.GetSelectedRows
        Dim drv As DataRow
        Dim fileName As String
        Dim rigaIndex As Integer
        For Each rigaIndex In rows
            drv = gridView1.GetDataRow(rigaIndex)
            fileName = drv("File PDF").ToString
            If fileName <> "" Then
                If File.Exists(fileName) Then
                    ' Starting a document path opens it with the application the shell links to
                    ' that file type.
                    Process.Start(fileName)
                Else
                    MsgBox("Impossibile trovare il file " & vbCrLf & vbCrLf & fileName, MsgBoxStyle.Information)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Prints the PDF of each selected row with the shell "Print" verb, one row after another.
    ''' </summary>
    Public Sub StampaPdf()
        Dim rows() As Integer = gridView1.GetSelectedRows
        Dim drv As DataRow
        Dim fileName As String
        Dim rigaIndex As Integer
        For Each rigaIndex In rows
            drv = gridView1.GetDataRow(rigaIndex)
            fileName = drv("File PDF").ToString
            If fileName <> "" Then
                If File.Exists(fileName) Then
                    Dim p As New Process()
                    p.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                    ' Set the path to the document to print.
                    p.StartInfo.FileName = fileName
                    'Tell the application to print the document.
                    p.StartInfo.Verb = "Print"
                    p.StartInfo.UseShellExecute = True

                    p.Start()
                    ' Waits until the started program is idle, then closes its main window, or
                    ' kills it if it does not respond, before going on to the next row.
                    p.WaitForInputIdle()
                    If p.Responding Then
                        p.CloseMainWindow()
                    Else
                        p.Kill()
                    End If

                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Opens the workbook through COM and uses the first sheet whose name contains nomeFoglio,
    ''' ignoring case. Row 1 supplies the column headers up to the first empty header cell. Data
    ''' rows are read from row 2 until a row has an empty first cell, and every value is stored as a
    ''' string.
    ''' </summary>
    Public Sub CaricaDatiDaXLS(ByVal nomeFoglio As String)
        Dim xlApp, xlWsh, xlCol, xlRow
        ' Start the Excel process
        xlApp = CreateObject("Excel.Application")
        ' Open the file (workbook)
        wkb = xlApp.workbooks.open(Me.FullFileNameXls)
        xlsDataTable = New DataTable()
        Dim dataColumn As DataColumn
        For Each xlWsh In wkb.Sheets
            If xlWsh.name.ToString.ToUpper.Contains(nomeFoglio.ToUpper) Then
                xlWsh.activate()
                Exit For
            End If
        Next

        'populate the datatable with the columns header and the  related content
        Dim numeroColonna As Integer = 0
        Dim numeroRiga As Integer = 1
        ' Keeps the start value 1 unless an empty header cell is found.
        Dim numeroColonnaValidaMax As Int32 = 1


        For Each xlCol In xlWsh.columns
            numeroColonna += 1
            Dim cella = xlWsh.cells(1, numeroColonna)
            Dim str As String = cella.value
            If str IsNot Nothing Then
                Do While xlsDataTable.Columns.Contains(str)
                    ' A repeated header gets "_1" appended until it is unique, because DataTable
                    ' column names must be: "Note", "Note_1", "Note_1_1".
                    str = str & "_1"
                Loop
                dataColumn = New DataColumn(str, System.Type.GetType("System.String"))
                xlsDataTable.Columns.Add(dataColumn)
            Else
                'faccio il massimo numero colonna valida e salvo da quale colonna non è valida
                numeroColonnaValidaMax = numeroColonna - 1
                Exit For
            End If
        Next
        'scorro tutte le righe
        For Each xlRow In xlWsh.rows
            'leggo solo se valido il campo 1
            numeroRiga += 1
            Dim cella = xlWsh.cells(numeroRiga, 1)
            Dim str As String = cella.value
            If Not str Is Nothing Then
                ' The array has one slot per valid column; Rows.Add fills the table's columns in
                ' the same order as the array.
                Dim lineaDaAggiungere(numeroColonnaValidaMax - 1) As String
                For nCol As Integer = 1 To numeroColonnaValidaMax
                    cella = xlWsh.cells(numeroRiga, nCol)
                    str = cella.value
                    lineaDaAggiungere(nCol - 1) = str
                Next
                xlsDataTable.Rows.Add(lineaDaAggiungere)

            Else
                Exit For
            End If

        Next
        'Close connection
        wkb.close
        xlApp.Quit()
        xlApp = Nothing

        ' Binding makes the grid create one column per table column, named after the header text
        ' that CaricaFileExcel later looks up.
        gridControl.DataSource = xlsDataTable
        ' This refers to the same table as xlsDataTable, not a copy.
        startXlsDataTable = xlsDataTable
    End Sub
    ''' <summary>
    ''' For each selected row, runs the zip tool to add that row's PDF to Test.zip in the PDF's
    ''' folder, then opens Explorer with the zip selected.
    ''' </summary>
    Public Sub ZippaSelezione()
        Dim rows() As Integer = gridView1.GetSelectedRows
        Dim drv As DataRow
        Dim rigaIndex As Integer
        Dim oShell
        For Each rigaIndex In rows
            drv = gridView1.GetDataRow(rigaIndex)

            oShell = CreateObject("WScript.Shell")

            Dim st As String = """" & pkFullFilePath & """ -add """ & Path.Combine(Directory.GetParent(drv("File PDF").ToString).ToString, "Test.zip") & """ """ & (drv("File PDF").ToString)
            ' The True argument makes Run wait for the zip tool to finish before Explorer opens.
            oShell.Run(st, 1, True)
            Process.Start("Explorer.exe", "/select," & Path.Combine(Directory.GetParent(drv("File PDF").ToString).ToString, "Test.zip"))

        Next
    End Sub
    ''' <summary>
    ''' Zips every file in the folder into a zip named after the folder and placed next to it, for
    ''' example "D:\out_1" becomes "D:\out_1.zip", then opens a mail item with that zip attached.
    ''' </summary>
    Public Sub ZippaFileInCartella(ByVal percorsoCartella)
        Dim nomeFileZip As String
        Dim oShell
        oShell = CreateObject("WScript.Shell")
        Dim dirInfo As New System.IO.DirectoryInfo(percorsoCartella)
        Dim arrFi() As System.IO.FileInfo = dirInfo.GetFiles("*.*")
        nomeFileZip = Path.Combine(Directory.GetParent(percorsoCartella.ToString).ToString, Path.GetFileName(percorsoCartella) & ".zip")

        Dim st As String = """" & pkFullFilePath & """ -add """ & nomeFileZip & """ " & """" & percorsoCartella & "\*" & """"

        oShell.Run(st, 1, True)
        oShell = Nothing

        CreaMail(nomeFileZip)

    End Sub
    ''' <summary>
    ''' The current layout is saved under the sheet that BarEditItem1 shows when this runs;
    ''' CaricaFileExcel changes that value to NomeFoglio later.
    ''' </summary>
    Public Sub cambioFoglio(ByVal NomeFoglio As String)
        If Form1.BarEditItem1.EditValue = "sp" Then
            If Not Directory.Exists(Directory.GetParent(fileNameSp).ToString) Then
                Directory.CreateDirectory(Directory.GetParent(fileNameSp).ToString)
            End If
            gridControl.MainView.SaveLayoutToXml(fileNameSp)
        Else
            If Not Directory.Exists(Directory.GetParent(fileNameDc).ToString) Then
                Directory.CreateDirectory(Directory.GetParent(fileNameDc).ToString)
            End If
            gridControl.MainView.SaveLayoutToXml(fileNameDc)
        End If

        ' Unbinding the grid and clearing its columns lets the new sheet's columns be built from
        ' scratch.
        gridControl.DataSource = Nothing
        gridView1.Columns.Clear()

        ' The sheet is loaded as a file is: its read-only columns and browse buttons are set, and
        ' its own layout is restored once the new columns exist.
        CaricaFileExcel(NomeFoglio)
      
    End Sub
    ''' <summary>
    ''' Tries three registry keys in order and takes the first value that is not Nothing. If a key
    ''' exists but has no InstallationPath value, GetValue returns the string "Default Value", and
    ''' that string becomes the path.
    ''' </summary>
    Public Sub CercaPercorsi()
        Dim ib As Object = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\MechWorks\DBWorks StandAlone\98", "InstallationPath", "Default Value")
        If ib Is Nothing Then
            ib = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\MechWorks\dbworks\98", "InstallationPath", "Default Value")
        End If
        If ib Is Nothing Then
            ib = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\MechWorks\DBInventor\98", "InstallationPath", "Default Value")
        End If
        If ib Is Nothing Then
            blnDBI = False
            Exit Sub
        End If
        blnDBI = True
        dbiInstallationPath = ib.ToString
        ' The zip executable is expected in the "schema" subfolder of the installation path.
        pkFullFilePath = Path.Combine(dbiInstallationPath, "schema\PKZIP25.EXE")
    End Sub
    ''' <summary>
    ''' Opens a file dialog that starts in the folder of the cell's current PDF path, and writes the
    ''' chosen path back only if it is different.
    ''' </summary>
    Private Sub buttonPDF_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs)
        Dim od As New OpenFileDialog
        Dim percorso = gridView1.EditingValue.ToString

        od.Filter = "file pdf (*.pdf)|*.pdf"
        If percorso <> "" Then
            od.InitialDirectory = Directory.GetParent(percorso).ToString
            od.FileName = Path.GetFileName(percorso)
        End If
        If od.ShowDialog = DialogResult.OK Then
            If od.FileName <> "" And od.FileName <> percorso Then
                gridView1.EditingValue = od.FileName
            End If
        End If
    End Sub
    ''' <summary>
    ''' Loads the workbook given as the first command-line argument when an installation was found;
    ''' otherwise it loads a fixed path.
    ''' </summary>
    Public Sub exShowon()
        If My.Application.CommandLineArgs.Count > 0 And blnDBI Then
            FullFileNameXls = My.Application.CommandLineArgs(0)
        Else
            FullFileNameXls = "C:\Users\utente.esempio\Documents\work\Cliente\PerGestionale\RDA.xls"
        End If

        CaricaFileExcel()

    End Sub
    ''' <summary>
    ''' Chooses the sheet in this order: the argument, then the name saved in tmpFileLastSheet, then
    ''' "dc". After loading, it sets the grid options, attaches the browse buttons to the file
    ''' columns and restores that sheet's saved layout.
    ''' </summary>
    Public Sub CaricaFileExcel(Optional ByVal foglio As String = "")
        Dim ultimoFoglio As String = "dc"
        ' The sheet asked for is loaded. Else the sheet name written by SalvaLayout is reused, and
        ' "dc" is used when the file does not exist.
        If foglio <> "" Then
            ultimoFoglio = foglio
        ElseIf File.Exists(tmpFileLastSheet) Then
            ultimoFoglio = My.Computer.FileSystem.ReadAllText(tmpFileLastSheet)
        End If


        CaricaDatiDaXLS(ultimoFoglio)
        ' The combo shows the sheet that was loaded, so the next SalvaLayout or cambioFoglio saves
        ' the layout under this sheet's name.
        Form1.BarEditItem1.EditValue = ultimoFoglio

        gridView1.Columns("NUMORD").OptionsColumn.AllowEdit = False
        gridView1.Columns("Riga").OptionsColumn.AllowEdit = False
        Dim c
        For Each c In gridView1.Columns
            If c.ToString.ToUpper <> "FORNIT." Xor c.ToString.ToUpper <> "FILE PDF" Xor c.ToString.ToUpper <> "FILE DXF" Then
                c.OptionsColumn.AllowEdit = False
            End If
        Next
        gridView1.OptionsSelection.MultiSelect = True
        gridView1.HorzScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Always
        gridView1.OptionsView.ColumnAutoWidth = False
        gridView1.BestFitColumns()

        ' A new button editor is created and registered on every load, and its click goes to
        ' buttonPDF_ButtonClick.
        Dim buttonPDF As New RepositoryItemButtonEdit
        gridControl.RepositoryItems.Add(buttonPDF)
        AddHandler buttonPDF.ButtonClick, AddressOf buttonPDF_ButtonClick
        gridView1.Columns("File PDF").ColumnEdit = buttonPDF

        Dim buttonDXF As New RepositoryItemButtonEdit
        gridControl.RepositoryItems.Add(buttonDXF)
        AddHandler buttonDXF.ButtonClick, AddressOf buttonDXF_ButtonClick
        gridView1.Columns("File DXF").ColumnEdit = buttonDXF

        ' Forcing initialization makes the new columns exist before the saved layout is applied to
        ' them.
        gridControl.ForceInitialize()
        If ultimoFoglio = "sp" Then
            If File.Exists(fileNameSp) Then
                gridControl.MainView.RestoreLayoutFromXml(fileNameSp)
            End If
        ElseIf File.Exists(fileNameDc) Then
            gridControl.MainView.RestoreLayoutFromXml(fileNameDc)
        End If
        gridView1.SelectRow(0)
    End Sub

    ''' <summary>
    ''' Lets the user pick several files and appends each to the cell value, separated by ";". The
    ''' dialog starts in the folder of the first path in the cell, with the filter matching its
    ''' extension. Example: "C:\a\p.dxf;C:\b\q.zip" opens in C:\a with filter 1.
    ''' </summary>
    Private Sub buttonDXF_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs)
        Dim od As New OpenFileDialog
        Dim percorso = gridView1.EditingValue.ToString
        od.Multiselect = True
        od.Filter = "file pdf (*.dxf)|*.dxf|file zip (*.zip)|*.zip|tutti i file (*.*)|*.*"
        If percorso <> "" Then
            If percorso.Contains(";") Then
                percorso = percorso.Substring(0, percorso.IndexOf(";"))
            End If
            od.InitialDirectory = Directory.GetParent(percorso).ToString
            od.FileName = Path.GetFileName(percorso)
            Dim estensione = Path.GetExtension(percorso)
            Dim indexFilter As Integer
            ' FilterIndex counts from 1: .dxf gives 1, .zip gives 2, and any other extension gives
            ' 3, the all-files filter.
            If estensione.ToUpper = ".DXF" Then
                indexFilter = 1
            Else
                If estensione.ToUpper = ".ZIP" Then
                    indexFilter = 2
                Else
                    indexFilter = 3
                End If
            End If
            od.FilterIndex = indexFilter
        End If
        If od.ShowDialog = DialogResult.OK Then
            If od.FileNames.Length > 0 Then
                For Each filename As String In od.FileNames
                    If gridView1.EditingValue.ToString <> "" Then
                        gridView1.EditingValue = gridView1.EditingValue.ToString & ";" & filename
                    Else
                        gridView1.EditingValue = filename
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Item type 0 creates a mail item; it gets a fixed body and the zip as an attachment, and is
    ''' shown for the user to finish and send.
    ''' </summary>
    Public Sub CreaMail(ByVal fileDaAllegare As String)
        Dim OutApp
        Dim OutMail, contenutoMail
        OutApp = CreateObject("Outlook.Application")

        OutMail = OutApp.createitem(0)
        contenutoMail = "Questa è una prova di invio mail" & vbCrLf
        contenutoMail = contenutoMail & "Verifichiamo che funziona"

        With OutMail
            .body = contenutoMail
            .attachments.add(fileDaAllegare)
            .display
        End With

        OutMail = Nothing
        OutApp = Nothing
    End Sub
    ''' <summary>
    ''' Saves the grid layout of the sheet shown in BarEditItem1, then overwrites tmpFileLastSheet
    ''' with that sheet name so CaricaFileExcel reopens it when no sheet is given.
    ''' </summary>
    Public Sub SalvaLayout()
        If Form1.BarEditItem1.EditValue = "sp" Then
            If Not Directory.Exists(Directory.GetParent(fileNameSp).ToString) Then
                Directory.CreateDirectory(Directory.GetParent(fileNameSp).ToString)
            End If
            gridControl.MainView.SaveLayoutToXml(fileNameSp)
        Else
            If Not Directory.Exists(Directory.GetParent(fileNameDc).ToString) Then
                Directory.CreateDirectory(Directory.GetParent(fileNameDc).ToString)
            End If
            gridControl.MainView.SaveLayoutToXml(fileNameDc)
        End If
        My.Computer.FileSystem.WriteAllText(tmpFileLastSheet, Form1.BarEditItem1.EditValue.ToString, False)

    End Sub
 
End Class
