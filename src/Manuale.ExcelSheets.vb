' Drives Excel through late-bound COM to build a manual workbook, one sheet per document or
' module. nuovoFoglio starts or attaches to Excel on its first call, opens a copy of the
' configured Excel file, and then adds each sheet by copying a named template sheet after the last
' sheet it added. The fields blnExcelOpen, objXl, wbNew, shNew and objLastSheet carry this state
' between calls, so nuovoFoglio must run before code that fills shNew or reads wbNew.
' compilaFoglioExcel builds a document sheet, fits an optional picture into a fixed box, writes
' the description and adds the part list. CaricaAmbiente builds the tree icon list from registry
' file associations and shell32.dll.
Imports System.Data.OleDb
Imports System.Drawing
Imports Microsoft.Office.Interop
Imports Inventor

Partial Public Class Manuale
    Inherits DevExpress.XtraEditors.XtraUserControl


#Region "*** OLD ***"

    '--- open a new excel sheet ---
    Public Sub nuovoFoglio(ByVal nomeFoglio As Object, ByVal pageToCopy As Object)
        'se è documento di tavola
        Dim blnPrivate As Boolean = True

        Dim pageToCopyObj As Object
        Dim wbControl As Long
        Dim nSuffisso As Long

        ' Only the first call opens Excel and the workbook; blnExcelOpen then stays True, so later
        ' calls only add sheets to the same wbNew.
        If blnExcelOpen = False Then
            On Error Resume Next
            ' GetObject with no path attaches to a running Excel; if that raises an error, a new
            ' instance is created instead.
            objXl = GetObject(, "Excel.Application")
            If Err.Number > 0 Then
                objXl = CreateObject("Excel.Application")
            End If
            On Error GoTo 0

            objXl.visible = True

            If blnPrivate = False Then

                wbNew = objXl.Workbooks.Add

            Else
                'se è tavola apro file ex temp tavola, e lo rinomino Manuale_ con Id progetto
                Dim strExcelFilePath As String
                Dim dirStr As String
                Dim newPercorso As String
                Dim newNome As String
                ' The file at Form1.FullFileExcel is copied beside itself and the copy is opened,
                ' overwriting an earlier copy. For example, projectId "AB 12" gives
                ' Manuale_AB_12.xls.
                strExcelFilePath = Form1.FullFileExcel
                dirStr = System.IO.Path.GetDirectoryName(strExcelFilePath)
                newPercorso = projectId.Replace(" ", "_")
                newNome = System.IO.Path.Combine(dirStr, "Manuale_" & newPercorso & ".xls")
                System.IO.File.Copy(strExcelFilePath, newNome, True)
                wbNew = objXl.Workbooks.Open(newNome)

            End If

            ' The current window state is saved in wndstate before Excel is minimized.
            wndstate = objXl.WindowState
            objXl.WindowState = xlMinimized

            wbControl = 0
            ' The names of the sheets the workbook had when it was opened are stored in
            ' arrFogliCanc, which grows by one slot per sheet.
            For Each sh In objXl.WorkSheets
                ReDim Preserve arrFogliCanc(wbControl)
                arrFogliCanc(wbControl) = sh.Name
                wbControl += 1
            Next
            blnExcelOpen = True
        End If

        '********** aggiunge il nuovo foglio

        If blnPrivate = False Then

            '*** copia il foglio Standard
            pageToCopy = "Foglio1"
            objLastSheet = wbNew.Worksheets(pageToCopy)
            pageToCopyObj = wbNew.Worksheets(pageToCopy)
            pageToCopyObj.Copy(objLastSheet)
            shNew = wbNew.ActiveSheet
            shNew.Name = nomeFoglio

        Else
            pageToCopyObj = wbNew.Worksheets(pageToCopy)
            On Error Resume Next
            ' The template is copied after objLastSheet. If that raises an error, the copy goes
            ' before the first worksheet instead.
            pageToCopyObj.Copy(, objLastSheet)
            If Err.Number > 0 Then
                pageToCopyObj.Copy(wbNew.Worksheets(1))
            End If
            On Error GoTo 0

            ' The name is checked after the copy, while the copy still has its default name.
            ' Suffixes pile up: if "A" and "A_1" exist, the name becomes "A_1" and then "A_1_2".
            While Not VerificaNome(nomeFoglio) = False
                nSuffisso += 1
                nomeFoglio = nomeFoglio & "_" & nSuffisso
            End While

            ' The sheet produced by Copy is the active one. It also becomes objLastSheet, so the
            ' next copy is placed after it and the sheets keep the order of the calls.
            shNew = wbNew.ActiveSheet
            shNew.Name = nomeFoglio
            objLastSheet = wbNew.ActiveSheet()
        End If

    End Sub

    ''' <summary>
    ''' Returns True when any worksheet in wbNew has exactly this name; the loop scans every sheet
    ''' even after a match.
    ''' </summary>
    Public Function VerificaNome(ByVal nomeFoglioXls) As Object

        VerificaNome = False

        For Each shNome In wbNew.Worksheets

            If nomeFoglioXls = shNome.Name Then
                VerificaNome = True
            End If

        Next

    End Function

    ''' <summary>
    ''' When blnEsiste is False, a blank sheet is inserted first if insertBianco is True, and then a
    ''' "Cop Modulo &lt;uid&gt;" sheet is copied from the "cop modulo" template. Otherwise each
    ''' sheet whose name contains uidMod is scanned down column 15.
    ''' </summary>
    Public Sub nuovoFoglioModulo2(ByVal uidMod As Object, ByVal uidMA As Object, ByVal blnEsiste As Object, ByVal insertBianco As Object)

        Dim rMax As Long = 38
        Dim c As Long
        c = 15

        If blnEsiste = False Then

            If insertBianco = True Then
                nuovoFoglioBianco()
            End If

            nuovoFoglio("Cop Modulo " & uidMod, "cop modulo")

        Else

            For Each mySheet In objXl.WorkSheets
                If InStr(mySheet.Name, uidMod) > 0 Then
                    Dim i As Object = rMax
                    ' i starts at rMax and is incremented before the read, so the first cell
                    ' checked is row 39; the walk stops at the first empty cell.
                    For Each row In mySheet.Rows
                        i = i + 1
                        If mySheet.Cells(i, c).Value = "" Then Exit For
                    Next row
                End If
            Next mySheet

        End If

    End Sub

    Public Sub nuovoFoglioBianco()

        Dim nameDest As Object
        On Error Resume Next
        If Err.Number <> 0 Then Exit Sub

        ' A sheet is added after the active sheet and gets a line with DashStyle 1 from (10,350)
        ' to (350,350) in points. It becomes objLastSheet so the next template copy follows it.
        nameDest = objXl.ActiveSheet
        objXl.Sheets.Add(, nameDest)
        Dim wsNuovo As Object = objXl.ActiveSheet
        With wsNuovo.Shapes.AddLine(10, 350, 350, 350).Line
            .DashStyle = 1
            .ForeColor.RGB = RGB(0, 0, 0)
        End With
        objLastSheet = wbNew.ActiveSheet

    End Sub

    Public Sub compilaFoglioExcel(ByVal epsFullName As Object, ByVal formatoFoglio As Object, ByVal docUId As Object, ByVal multi As Object, _
                              ByVal PercorsoTavola As Object, ByVal insImm As Object)

        Dim docUidOriginale As String = docUId.ToString
        Dim nomeFoglioStd As String
        Dim nomeFoglio As String
        Dim myRes As Integer = 0

        ' A uid longer than 15 characters is replaced with a numbered name from the shared counter
        ' nFoglioErr. For example, the third such uid gives "Errore Nome 3".
        If Len(docUidOriginale) > 15 Then
            nFoglioErr += 1
            nomeFoglio = "Errore Nome " & nFoglioErr
        Else
            nomeFoglio = docUidOriginale
        End If

        nomeFoglioStd = "contenuto"

        ' Every document sheet is a copy of the template sheet "contenuto".
        nuovoFoglio(nomeFoglio, nomeFoglioStd)

        '----- se c'è immagine
        If insImm = True Then

            'prendo dimensioni contenitore
            Dim BoxW As Double = 160
            Dim BoxH As Double = 250
            'se non è indicato, prendo dimensioni originali
            Dim myProtW As Double
            Dim myProtH As Double

            ' These are the pixel sizes of the image file; if either is zero, no picture is added.
            LeggiDimensioniImmagine(epsFullName, myProtW, myProtH)

            'rapporto fra dimensioni immagine e contenitore
            Dim dimRapp As Double

            If myProtW = 0 Or myProtH = 0 Then

                'non faccio nulla

            Else

                'rapporto tra contenitore e immagine
                dimRapp = BoxW / myProtW

                'verifico se l'altezza proporzionalmente all'immagine
                'stà nei parametri del rettangolo
                Dim tW As Double
                Dim tH As Double
                tW = BoxW
                ' The image is first scaled to the 160-point box width. An 800x600 image gives
                ' dimRapp 0.2 and tH 120, which fits, so it is centred vertically: tempDy =
                ' (250-120)/2+20 = 85 and tempDx = 8.
                tH = myProtH * dimRapp

                Dim tempDx As Double
                Dim tempDy As Double
                tempDx = 8
                tempDy = 20

                'se la sua altezza supera quella del rettangolo
                'la modifico in modo da entrare nel rettangolo mantenendo
                'le proporzioni
                Dim newRapp As Double
                ' A tall image is refitted to the box height and centred horizontally. A 400x1000
                ' image gives tH 400, which is over 250, so newRapp is 0.25, tW is 100 and tempDx
                ' = (160-100)/2+8 = 38.
                If tH > BoxH Then
                    newRapp = BoxH / myProtH
                    tW = myProtW * newRapp
                    tH = BoxH
                    tempDx = (BoxW - tW) / 2
                    tempDx = tempDx + 8
                    tempDy = 20
                Else
                    tempDx = 8
                    tempDy = (BoxH - tH) / 2
                    tempDy = tempDy + 20
                End If

                'scalo il riquadro dell'immagine di 2,5
                tW = tW * 2.5
                tH = tH * 2.5

                'rapporto tra immagine iniziale e immagine rimpicciolita
                Dim resizeFactor As Double
                If dimRapp < 1 Then
                    resizeFactor = dimRapp
                ElseIf newRapp < 1 Then
                    resizeFactor = newRapp
                Else
                    resizeFactor = 1
                End If

                Dim tImg As Object
                ' LinkToFile False and SaveWithDocument True embed the picture, placing it at left
                ' tempDx and top tempDy.
                tImg = shNew.Shapes.AddPicture(epsFullName, False, True, tempDx, tempDy, tW, tH)

            End If

        End If

        '--- write description ---
        shNew.cells(54, 6).Value = docUId

        myRes = 5

        myRes = myRes + 1

        ' The value 6 is passed to PartListQuery when a drawing path is given, and then to
        ' CreaGriglia.
        If PercorsoTavola <> "" Then
            PartListQuery(PercorsoTavola, myRes)
        End If

        '---
        CreaGriglia(9, 13, 6, myRes)
        '---

    End Sub

    ''' <summary>
    ''' Creates the sheet by copying the template sheet named by tipoFoglioPm.
    ''' </summary>
    Public Sub nuovoFoglioPm(ByVal nomeFoglioPm As Object, ByVal tipoFoglioPm As Object, ByVal uidPm As Object)

        nuovoFoglio(nomeFoglioPm, tipoFoglioPm)

    End Sub

    Public Sub LeggiDimensioniImmagine(ByVal fullFileNameImg As String, ByRef dxmax As Long, ByRef dymax As Long)
        Dim bm As Bitmap
        ' The Bitmap is disposed right after its size is read, so the image file is not held open.
        bm = New Bitmap(fullFileNameImg)
        dxmax = bm.Width
        dymax = bm.Height
        bm.Dispose()
    End Sub

    Public Function CaricaAmbiente() As Boolean

        CaricaAmbiente = True

        Dim doctypes() As String
        Dim ctr As Integer
        Dim regKey As Microsoft.Win32.RegistryKey
        Dim curIco As String
        Dim invPath As String
        Dim icoBroken() As String


        ' The function returns False only when the Inventor executable path cannot be read from
        ' the current user's registry key.
        regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Autodesk\Inventor\Current Version", False)
        On Error Resume Next

        invPath = regKey.GetValue("Executable")
        invPath = IO.Directory.GetParent(invPath).ToString

        regKey.Close()
        If Err.Number <> 0 Then
            CaricaAmbiente = False
        End If
        On Error GoTo 0

        '----------

        On Error Resume Next
        ' Resume Next also covers icon loading. If an extension has no registry entries, its
        ' failing statements are skipped and the loop goes on.
        icoManual = New ImageList
        icoManual.ImageSize = New Size(16, 16)

        ' For each extension, the default value of HKCR\<ext> gives a ProgID. Its DefaultIcon
        ' value gives the icon, and when that key is missing, the ProgID under CurVer is followed
        ' to its own DefaultIcon.
        doctypes = (".doc,.docx,.xls,.xlsx,.pdf,.idw,.iam,.ipt,.ipn").Split(",")
        For ctr = 0 To doctypes.Length - 1
            curIco = Nothing
            regKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(doctypes(ctr), False)
            curIco = regKey.GetValue(Nothing)
            regKey.Close()
            regKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(curIco & "\DefaultIcon", False)
            If Not regKey Is Nothing Then
                curIco = regKey.GetValue(Nothing)
            Else
                regKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(curIco & "\CurVer", False)
                curIco = regKey.GetValue(Nothing)
                If Not curIco Is Nothing Then
                    regKey.Close()
                    regKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(curIco & "\DefaultIcon", False)
                    curIco = regKey.GetValue(Nothing)
                End If
            End If
            regKey.Close()

            'Gestione mancanza icona
            icoBroken = curIco.Split(",")

            ' Icons are keyed by the upper-case extension, such as ".XLS", and IndiceImmagine maps
            ' the same key to the icon's position.
            icoManual.Images.Add(doctypes(ctr).ToUpper, ReturnIcon(icoBroken(0), icoBroken(1), True).ToBitmap())
            ' The index is the icon's place in icoManual, -1 when it could not be added.
            IndiceImmagine.Add(doctypes(ctr).ToUpper, icoManual.Images.IndexOfKey(doctypes(ctr).ToUpper))

        Next

        ' After the loop ctr equals 9, so the four shell32.dll icons are added under the keys 9 to
        ' 12, after the file types' icons.
        icoManual.Images.Add(ctr, ReturnIcon(My.Computer.FileSystem.CombinePath(System.Environment.SystemDirectory, "shell32.dll"), 3, True).ToBitmap())
        IndiceImmagine.Add(".folder", icoManual.Images.IndexOfKey(ctr))

        icoManual.Images.Add(ctr + 1, ReturnIcon(My.Computer.FileSystem.CombinePath(System.Environment.SystemDirectory, "shell32.dll"), 4, True).ToBitmap())
        IndiceImmagine.Add(".openfolder", icoManual.Images.IndexOfKey(ctr + 1))

        icoManual.Images.Add(ctr + 2, ReturnIcon(My.Computer.FileSystem.CombinePath(System.Environment.SystemDirectory, "shell32.dll"), 266, True).ToBitmap())
        IndiceImmagine.Add(".page", icoManual.Images.IndexOfKey(ctr + 2))

        icoManual.Images.Add(ctr + 3, ReturnIcon(My.Computer.FileSystem.CombinePath(System.Environment.SystemDirectory, "shell32.dll"), 49, True).ToBitmap())
        IndiceImmagine.Add(".empty", icoManual.Images.IndexOfKey(ctr + 3))

        ' All three trees share this one list, so the indices in IndiceImmagine hold for each of
        ' them.
        InvTree.StateImageList = icoManual
        CopTree.StateImageList = icoManual
        TreeList2.StateImageList = icoManual

        On Error GoTo 0
        Return CaricaAmbiente
    End Function

#End Region

End Class
