' Drives the print, preview and file-export side of the report form, always working on the grid
' moGrid. Print and preview wrap the grid in a C1PrintDocument with a title header and a footer
' showing the page, the time and the computer name. That document goes to frmDataReportPreview
' together with the shared mcPrintDocument printer settings. Export reads a format code from the
' checked FileFormat radio's Tag, matches the target file's extension to it and prepares the
' folder. It then either renders the grid as a document (PDF, RTF, DOCX, HTML) or writes its rows
' as CSV, XML or XLS-XML. The printer list, the paper-tray combo and the properties dialog all
' edit mcPrintDocument.PrinterSettings, so their choices reach the next print or preview.
Imports ComponentFactory.Krypton.Toolkit
Imports ComponentFactory.Krypton.Navigator
Imports System.Windows

Partial Public Class frmDataReport
  Inherits KryptonForm

  ''' <summary>
  ''' Handles both the print and the preview buttons, and passes their difference on to
  ''' frmDataReportPreview.Go as a flag. Both Try blocks catch every exception, so the wait box
  ''' opened here is cleared at the end on the success path and on the failure path alike.
  ''' </summary>
  Private Sub PreviewOrPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrint.Click, cmdPreview.Click
    '------------------------------------------------------------------------------------
    ' stampa o preview con layout C1Report (Rich Report Layout Based on XML File)
    '------------------------------------------------------------------------------------
    Dim lbReportPreview As Boolean = True

    ' Late-bound Tag read: a Tag of "1" marks the print button; any other value, including
    ' Nothing, is treated as preview.
    Dim lbIsPrintBtn As Boolean = (sender.tag = "1")
    Dim lcUsePageSetting As C1.C1Preview.C1PageSettings = Nothing
    Dim lcRenderableObjectBody As C1.C1Preview.RenderC1Printable = Nothing
    Dim lcRenderableObjectHeader As C1.C1Preview.RenderText
    Dim lcRenderableObjectFooter As C1.C1Preview.RenderText

    Dim lsMsgWait As String
    Dim lsTrayCell As String

    Const llMsgStyleRollBar As AppMessageStyleEnum = AppMessageStyleEnum.WAIT_box

    '--- intestazione sulla pagina stampata
    lsMsgWait = IIf(AppSettings.bLanguageIsITA, " ... generazione anteprima ...", " ... processing preview ...")
    ' The print button swaps in the report-processing wording; the message stays up until it is
    ' cleared with an empty text at the end.
    If lbIsPrintBtn Then
      lsMsgWait = IIf(AppSettings.bLanguageIsITA, " ... elaborazione report ...", " ... processing report ...")
    End If
    ShowMessage(llMsgStyleRollBar, lsMsgWait)

    ' Any failure while copying page and printer options clears lbReportPreview, so no document is
    ' built or shown and only the error is reported.
    Try
      '--- prende la vaschetta scelta per la pagina in stampa
      lsTrayCell = CvStr(cmbPagePaperSource.Text)
      '--- definisce il nuovo oggetto caricato per la stampa
      lcRenderableObjectBody = New C1.C1Preview.RenderC1Printable(moGrid)

      '-----------------------------------------------------------------------
      ' definizione delle impostazioni di pagina dai settaggi caricati
      '-----------------------------------------------------------------------
      lcUsePageSetting = New C1.C1Preview.C1PageSettings(mcPrintDocument.PrinterSettings.DefaultPageSettings)

      ' These options are written straight into mcPrintDocument.PrinterSettings, the same object
      ' later handed to the preview form, so copies, collation, tray and duplex travel with it.
      With mcPrintDocument.PrinterSettings
        '--- caricato il copie e collate per la stampa
        .Copies = CType(RptPrintCopies.Value, Short)
        .Collate = (chkPageCollate.CheckState = CheckState.Checked)

        '--- caricato il cassetto di stampa
        If Len(lsTrayCell) Then
          For Each loPaperSource As Printing.PaperSource In .PaperSources
            If loPaperSource.SourceName = lsTrayCell Then .DefaultPageSettings.PaperSource = loPaperSource
          Next
        End If
        '--- caricato duplex
        If .CanDuplex Then
          If optDuplex0.Checked Then
            '--- None
            .Duplex = Printing.Duplex.Default
          ElseIf optDuplex1.Checked Then
            '--- Simplex
            .Duplex = Printing.Duplex.Simplex
          ElseIf optDuplex2.Checked Then
            '--- Vertical - Long Edge
            .Duplex = Printing.Duplex.Vertical
          ElseIf optDuplex3.Checked Then
            '--- Horizontal - Short Edge
            .Duplex = Printing.Duplex.Horizontal
          End If
        End If

      End With

      '--- carica landascape e colori
      lcUsePageSetting.Landscape = (chkPageLandscape.CheckState = CheckState.Checked)
      ' Colour is on only while the no-colour box is unchecked; landscape and colour go into
      ' lcUsePageSetting, which becomes the default page layout below.
      lcUsePageSetting.Color = (chkPageNoColor.CheckState = CheckState.Unchecked)

    Catch ex As Exception
      lbReportPreview = False
      ShowError(ex.Message)
    End Try

    If lbReportPreview Then

      lcRenderableObjectHeader = New C1.C1Preview.RenderText
      lcRenderableObjectFooter = New C1.C1Preview.RenderText
      Try
        '--- header primary report preview
        With lcRenderableObjectHeader
          .Text = msReportTitle
          .Style.Font = moGrid.Font
          .Style.Padding.Bottom = 0.1
        End With
        '--- footer primary report preview
        With lcRenderableObjectFooter
          ' The footer uses the preview engine's [PageNo] and [PageCount] tags, filled in per page
          ' at render time, followed by the current time in the app date format plus HH.mm (for
          ' example 14.05) and the computer name.
          .Text = LocalizeMessage(":#119#:Pagina") & " [PageNo] / [PageCount] - " & Format(Now, AppSettings.sDateFormat & " HH.mm") & " - " & msComputerName
          .Style.Font = moGrid.Font
          .Style.Padding.Top = 0.1
        End With
        '--- inizializzazione del c1PrintDocument
        mcC1PrintDocument = New C1.C1Preview.C1PrintDocument
        With mcC1PrintDocument
          '--- set del layout da caricare come reportlayout
          .DoEvents = True
          .DocumentInfo.Title = msReportTitle
          '--- caricamento dell'oggetto renderizzato della griglia all'interno del body del report
          .Body.Children.Add(lcRenderableObjectBody)
          '--- layout della pagina
          .PageLayouts.Default = New C1.C1Preview.PageLayout(lcUsePageSetting)
          '---caricamento dell'intestazione
          .PageLayouts.Default.PageHeader = lcRenderableObjectHeader
          .PageLayouts.Default.PageFooter = lcRenderableObjectFooter

        End With
        '--- caricamento della finestra di Preview
        Using lfrmForm As New frmDataReportPreview

          ' Go receives the built document, the printer settings filled in above and the
          ' print-button flag.
          lfrmForm.Go(mcC1PrintDocument, mcPrintDocument.PrinterSettings, lbIsPrintBtn, "")

          lfrmForm.Close()
          lfrmForm.Dispose()

        End Using
      Catch ex As Exception
        ShowError(ex.Message)
      Finally
        '--- libera l'area documento di stampa
        If mcC1PrintDocument IsNot Nothing Then
          mcC1PrintDocument.Dispose()
        End If
        mcC1PrintDocument = Nothing
      End Try
    End If

    ' An empty text hides the wait box opened at the start; this runs whether or not the preview
    ' was shown.
    ShowMessage(llMsgStyleRollBar, "")

  End Sub

  ''' <summary>
  ''' Validation, extension matching and folder preparation each gate the next step through
  ''' llResult. The first failure or a refused overwrite stops the export, and the wait box and
  ''' cursor are reset afterwards.
  ''' </summary>
  Private Sub Export_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Export.Click
    '------------------------------------------------------------------------------------
    ' client programmatic export for grid of UI - grid component
    '------------------------------------------------------------------------------------
    Dim llResult As Boolean
    Dim lsExportFile As String
    Dim lsExportFormat As String

    Const llMsgStyleRollBar As AppMessageStyleEnum = AppMessageStyleEnum.WAIT_box

    Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

    lsExportFile = RptExportFile.Text
    ' The format is a code such as PDF, CSV-2H or XLS-XML, taken from the checked format radio's
    ' Tag; it is empty when no format is checked.
    lsExportFormat = ExportFormatGet()

    '----------------------------------------------------
    '--- check esistenza nome file di export
    '----------------------------------------------------
    llResult = (Len(lsExportFile) > 0)
    ' With no file name, llResult stays False and every later step is skipped.
    If Not llResult Then
      ShowMessageOk(":#110#:Manca il nome del file su cui esportare il report.")
    End If

    If llResult Then
      '----------------------------------------------------
      '--- check estensione coerente con il file di export
      '----------------------------------------------------
      Dim lsExportFormatFileExt As String = ExportFileExtension(lsExportFormat)
      Dim lsFileExt As String
      Dim lsDirName As String

      lsFileExt = FileNameToken(lsExportFile, AppFileNameTokenEnum.FileExtension)
      lsDirName = FileNameToken(lsExportFile, AppFileNameTokenEnum.DirectoryName)
      ' The comparison ignores case, so a path typed as c:\app matches an application folder
      ' C:\App.
      If lsDirName.ToLower = My.Application.Info.DirectoryPath.ToLower Then
        lsExportFile = lsDirName & "\" & FileNameToken(lsExportFile)
      End If
      ' An extension that is present but different is replaced and the user is told, e.g.
      ' report.txt with PDF becomes report.pdf. A missing one is appended, e.g. report with CSV-1H
      ' becomes report.csv. A matching extension, in any case, is left as typed.
      If lsFileExt <> "" And lsFileExt.ToLower <> lsExportFormatFileExt.ToLower Then
        lsExportFile = ExportFileExtensionReplace(lsExportFile, lsExportFormat)
        ShowMessage(AppMessageStyleEnum.WAIT_popup, ":#107#:Attenzione, l'estensione del file é stata sostituita perchè incoerente con il formato di esportazione.")
      ElseIf lsFileExt = "" And lsExportFormatFileExt <> "" Then
        '--- se il nome del file non ha estensione la aggiunge
        lsExportFile = lsExportFile & "." & lsExportFormatFileExt
      End If

      '----------------------------------------------------
      '--- check elimina file od errore se esistente
      '----------------------------------------------------
      If llResult Then
        Dim lsDirCheck As String

        lsDirCheck = FileNameToken(lsExportFile, AppFileNameTokenEnum.DirectoryName)
        ' An existing folder only needs the overwrite check; a missing folder is created instead,
        ' and a failure there stops the export.
        If My.Computer.FileSystem.DirectoryExists(lsDirCheck) = True Then
          If My.Computer.FileSystem.FileExists(lsExportFile) = True Then
            ' Answering no sets llResult to False, so nothing is written and no confirmation is
            ' shown.
            llResult = ShowMessage(AppMessageStyleEnum.YesNo_no, ":#108#:Il file esiste già, lo sovrascrivo?")
            If llResult Then
              Try
                ' The old file is removed permanently rather than sent to the recycle bin.
                My.Computer.FileSystem.DeleteFile(lsExportFile, _
                                                  Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, _
                                                  Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently)
              Catch ex As Exception
                ShowError(ex.Message)
              End Try
            End If
          End If
        Else
          '--- non esiste la directory crea directory temporanea x export
          ShowMessage(llMsgStyleRollBar, ":#109#:... creo cartella per scrittura del file ...")
          Try
            My.Computer.FileSystem.CreateDirectory(lsDirCheck)
          Catch ex As Exception
            llResult = False
            ShowError(ex.Message)
          End Try
          ShowMessage(AppMessageStyleEnum.WAIT_popup, "")
        End If
      End If

      '----------------------------------------------------
      '--- export del file effettuato e toglie cancel/close
      '----------------------------------------------------
      If llResult Then

        ShowMessage(llMsgStyleRollBar, ":#104#:... scrittura del file in corso ...")
        Try

          ' Document formats render the grid's printed pages with a title and a footer. All other
          ' codes export raw row data, with the row scope picked by the optRows buttons.
          Select Case lsExportFormat.ToUpper
            Case "PDF", "RTF", "DOCX", "HTML"
              ' These PrintInfo settings are written onto the grid itself and are not reset
              ' afterwards, so they remain on moGrid.PrintInfo after the export.
              With moGrid.PrintInfo
                .PageHeader = msReportTitle
                ' Same footer content as the preview, with \p and \P written where the preview
                ' footer used [PageNo] and [PageCount].
                .PageFooter = LocalizeMessage(":#119#:Pagina") & " \p / \P - " & Format(Now, AppSettings.sDateFormat & " HH.mm") & " - " & msComputerName
                .PageSettings.Landscape = (chkPageLandscape.CheckState = CheckState.Checked)
                '---
                .UseGridColors = True
                .PrintEmptyGrid = False
                .PrintHorizontalSplits = True
                .RepeatColumnHeaders = True
                .RepeatColumnFooters = False
                .RepeatGridHeader = True
                .RepeatSplitHeaders = True
                .PageBreak = CType(2, C1.Win.C1TrueDBGrid.PrintInfo.PageBreaksEnum)
                .FillAreaWidth = CType(1, C1.Win.C1TrueDBGrid.PrintInfo.FillEmptyEnum)
                .VarRowHeight = CType(1, C1.Win.C1TrueDBGrid.PrintInfo.RowHeightEnum)
                .WrapText = CType(0, C1.Win.C1TrueDBGrid.PrintInfo.WrapTextEnum)
              End With
              ' PDF and RTF have dedicated grid export calls; DOCX and HTML go through ExportTo
              ' with the file name.
              If lsExportFormat = "PDF" Then
                '--- salva pdf
                moGrid.ExportToPDF(lsExportFile)
              ElseIf lsExportFormat = "RTF" Then
                '--- salva rtf
                moGrid.ExportToRTF(lsExportFile)
              Else
                moGrid.ExportTo(lsExportFile)
              End If
            Case Else
              ' This stays AllRows when optRows_0 is checked or no row option is checked.
              Dim leRowSelection As C1.Win.C1TrueDBGrid.RowSelectorEnum = C1.Win.C1TrueDBGrid.RowSelectorEnum.AllRows

              '--- prende il tipo di selezione delle righe da esportare
              If optRows_1.Checked Then
                leRowSelection = C1.Win.C1TrueDBGrid.RowSelectorEnum.SelectedRows
              ElseIf optRows_2.Checked Then
                leRowSelection = C1.Win.C1TrueDBGrid.RowSelectorEnum.CurrentRow
              End If

              If lsExportFormat = "XLS-XML" Then
                '--- esporta dati in formato xml-xls
                DataExportXML_XLS(moGrid, leRowSelection, lsExportFile)

              ElseIf lsExportFormat = "XML" Then
                '--- esporta dati in formato xml
                DataExportXML(moGrid, leRowSelection, lsExportFile)

              Else
                '--- esporta dati in formati csv - csv con header - csv con header ed alias - WebFilteredSets
                Dim lsEncoding As String = ""
                Dim leEncoding As System.Text.Encoding = System.Text.Encoding.Unicode

                '--- prende l'encoding scelto
                If FileEncoding1.Checked Then
                  lsEncoding = FileEncoding1.Tag
                Else
                  lsEncoding = FileEncoding2.Tag
                End If

                '--- default Encoding.Unicode
                Select Case lsEncoding.ToUpper
                  Case "ASCII"
                    leEncoding = System.Text.Encoding.ASCII
                  Case "UTF-7"
                    leEncoding = System.Text.Encoding.UTF7
                  Case "UTF-8"
                    leEncoding = System.Text.Encoding.UTF8
                  Case "UTF-16"
                    leEncoding = System.Text.Encoding.BigEndianUnicode
                  Case "UTF-32"
                    leEncoding = System.Text.Encoding.UTF32
                  Case Else
                    leEncoding = System.Text.Encoding.Unicode
                End Select

                '--- create file (.csv|.txt) delimited
                DataExportCSV(moGrid, leRowSelection, lsExportFile, lsExportFormat, leEncoding, _
                              LocaleNumberFormat.Checked, LocaleDateFormat.Checked)

              End If
          End Select

        Catch ex As Exception
          llResult = False
          ShowError(ex.Message)
        End Try
      End If

    End If

    ShowMessage(llMsgStyleRollBar, "")

    ' Only document exports record the file path in the shared settings and show a completion
    ' message; data exports finish without one.
    If llResult Then
      Select Case lsExportFormat.ToUpper
        Case "PDF", "RTF", "DOCX", "HTML"
          AppSharedSet(AppSharedGetEnum.grid_ExportFile, lsExportFile)
          ShowMessageOk(":#111#:Esportazione sul file {0} conclusa.")
      End Select
    End If

    Me.Cursor = System.Windows.Forms.Cursors.Default

  End Sub

  ''' <summary>
  ''' Calls the grid's parameterless ExportTo, leaving format and file to the grid's own export; an
  ''' error is shown instead of propagated.
  ''' </summary>
  Private Sub GridExportTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GridExportTo.Click
    Dim ex As Exception

    Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

    Try
      moGrid.ExportTo()
    Catch ex
      ShowError(ex.Message)
    End Try

    Me.Cursor = System.Windows.Forms.Cursors.Default

  End Sub

  ''' <summary>
  ''' Runs for each format radio whose checked state changes, reading the code from that sender's
  ''' Tag rather than from ExportFormatGet. Data formats enable the CSV and row options and pick
  ''' selected rows when the grid has a selection, otherwise all rows. Any other code forces all
  ''' rows and disables the group.
  ''' </summary>
  Private Sub FileFormat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileFormat6.CheckedChanged, _
                                                                                                           FileFormat7.CheckedChanged, _
                                                                                                           FileFormat3.CheckedChanged, _
                                                                                                           FileFormat9.CheckedChanged, _
                                                                                                           FileFormat8.CheckedChanged, _
                                                                                                           FileFormat4.CheckedChanged, _
                                                                                                           FileFormat1.CheckedChanged, _
                                                                                                           FileFormat5.CheckedChanged, _
                                                                                                           FileFormat2.CheckedChanged
    '------------------------------------------------------------------------------------
    'click bottone selezione radio button formato input/output file
    '------------------------------------------------------------------------------------
    Dim lsFileFormat As String
    Dim lsExportFile As String

    lsFileFormat = CvStr(sender.tag)
    lsExportFile = RptExportFile.Text

    Select Case lsFileFormat.ToUpper
      Case "CSV-1H", "CSV-2H", "CSV-3H", "XML", "XLS-XML"
        groupCsvWaf.Enabled = True
        If moGrid.SelectedRows.Count Then
          optRows_1.Checked = True
        Else
          optRows_0.Checked = True
        End If
      Case Else
        optRows_0.Checked = True
        groupCsvWaf.Enabled = False
    End Select
    ' Only a name that already has a dot is changed, e.g. report.pdf with CSV-2H becomes
    ' report.csv; a name without one is left alone.
    RptExportFile.Text = ExportFileExtensionReplace(lsExportFile, lsFileFormat)

  End Sub

  ''' <summary>
  ''' Points the shared printer settings at the selected printer, shows its status and capabilities,
  ''' and refills the tray combo with its paper sources, selecting the first. PreviewOrPrint_Click
  ''' later reads that combo as the tray.
  ''' </summary>
  Private Sub lstPrinters_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstPrinters.SelectedIndexChanged
    '------------------------------------------------------------------------------------
    'seleziona () stampante possibile tra quelle disponibili
    '------------------------------------------------------------------------------------
    Dim lsMsgActive As String
    Dim lsMsgDefault As String
    Dim lsMsgColors As String
    Dim lsMsgDuplex As String
    Dim lsMsgYes As String
    Dim lsMsgNo As String
    Dim lsPrinter As String
    Dim lePs As Printing.PaperSource

    If lstPrinters.Items.Count Then
      lsMsgActive = LocalizeMessage(":#30#:Attiva:")
      lsMsgDefault = LocalizeMessage(":#31#:Predefinita:")
      lsMsgColors = LocalizeMessage(":#32#:Colori:")
      lsMsgDuplex = LocalizeMessage(":#33#:Duplex:")
      lsMsgYes = LocalizeMessage(":#12#:" & "Si")
      lsMsgNo = LocalizeMessage(":#13#:" & "No")
      lsPrinter = lstPrinters.SelectedItem.ToString

      With mcPrintDocument.PrinterSettings
        ' Setting PrinterName first makes every property read below, and the PaperSources loop,
        ' describe the newly selected printer.
        .PrinterName = lsPrinter
        lblPrinterInfo.Text = lsPrinter & vbCrLf & vbCrLf & _
                              lsMsgActive & " " & IIf(.IsValid, lsMsgYes, lsMsgNo) & vbCrLf & _
                              lsMsgDefault & " " & IIf(.IsDefaultPrinter, lsMsgYes, lsMsgNo) & vbCrLf & _
                              lsMsgColors & " " & IIf(.SupportsColor, lsMsgYes, lsMsgNo) & vbCrLf & _
                              lsMsgDuplex & " " & IIf(.CanDuplex, lsMsgYes, lsMsgNo)
      End With

      '--- carica vaschetta caricamento carta
      cmbPagePaperSource.Items.Clear()
      For Each lePs In mcPrintDocument.PrinterSettings.PaperSources
        cmbPagePaperSource.Items.Add(lePs.SourceName)
      Next
      If cmbPagePaperSource.Items.Count Then cmbPagePaperSource.SelectedIndex = 0

    End If

  End Sub

  Private Sub stripPrinters_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles stripPrinters.ItemClicked
    '------------------------------------------------------------------------------------
    'dialog setting della stampante
    '------------------------------------------------------------------------------------
    Dim lsTag As String

    lsTag = CvStr(e.ClickedItem.Tag)
    ' Toolbar items are told apart by their Tag, compared without regard to case.
    Select Case lsTag.ToLower
      Case "properties"
        If lstPrinters.Items.Count Then
          ' The printer name is taken from the list before the dialog opens, and the dialog edits
          ' mcPrintDocument, so its changes land in the same PrinterSettings used by preview and
          ' print.
          mcPrintDocument.PrinterSettings.PrinterName = lstPrinters.Text
          Using dlg As New PrintDialog
            With dlg
              .UseEXDialog = True
              .Document = mcPrintDocument
              .ShowDialog(Me)
              .Dispose()
            End With
          End Using
        End If
      Case "refresh"
        RefreshPrinters()

    End Select

  End Sub

  ''' <summary>
  ''' Builds a save-file filter for the current format's extension, e.g. *.pdf|*.pdf|All files
  ''' (*.*)|*.*, starting in My Documents. An empty result leaves the export path unchanged.
  ''' </summary>
  Private Sub butExportFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butExportFile.Click
    '------------------------------------------------------------------------------------
    ' dialog selezione file su cui salvare l'esportazione - esportazione in file
    '------------------------------------------------------------------------------------
    Dim lsExportFile As String
    Dim lsExportFormat As String = ExportFormatGet().ToLower
    Dim lsExportFormatFileExt As String
    Dim lsFileFilter As String
    Dim lsStartFile As String
    Dim lsPatDefault As String

    '--- default sempre pdf
    If Len(lsExportFormat) = 0 Then lsExportFormat = "PDF"
    lsExportFormatFileExt = ExportFileExtension(lsExportFormat)
    lsFileFilter = "*." & lsExportFormatFileExt & "|*." & lsExportFormatFileExt & _
                   IIf(AppSettings.bLanguageIsITA, _
                       "|Tutti i file (*.*)|*.*", _
                       "|All files (*.*)|*.*")
    lsStartFile = ""
    lsPatDefault = My.Computer.FileSystem.SpecialDirectories.MyDocuments

    lsExportFile = DialogFileSave(Me, ":#136#:File su cui salvare il report", lsStartFile, _
                                  lsFileFilter, lsExportFormatFileExt, lsPatDefault)

    If Len(lsExportFile) Then
      ' Both sides are lower case here, so Report.PDF counts as matching a PDF format and is kept.
      If FileNameToken(lsExportFile, AppFileNameTokenEnum.FileExtension).ToLower <> lsExportFormatFileExt Then
        '--- sostituisce l'estensione corretta del file
        lsExportFile = ExportFileExtensionReplace(lsExportFile, lsExportFormat)
        ShowMessage(AppMessageStyleEnum.WAIT_popup, ":#107#:Attenzione, l'estensione del file é stata sostituita perchè incoerente con il formato di esportazione.")
      End If
      RptExportFile.Text = lsExportFile
    End If

  End Sub

  Private Sub butExportFileClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butExportFileClear.Click
    '------------------------------------------------------------------------------------
    ' cancella path file di esportazione
    '------------------------------------------------------------------------------------
    RptExportFile.Text = ""

  End Sub

  ''' <summary>
  ''' Handles both path links: Tag "0" means the desktop, any other Tag My Documents. An existing
  ''' file name is kept and moved to that folder, e.g. D:\x\sales.pdf becomes the desktop path plus
  ''' \sales.pdf; an empty path gets Report plus the format's extension.
  ''' </summary>
  Private Sub linkSetPath_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles linkSetPathMyDocuments.LinkClicked, linkSetPathDesktop.LinkClicked
    '------------------------------------------------------------------------------------
    ' imposta path (exporting file) - client personale
    '------------------------------------------------------------------------------------
    Dim lsTag As String
    Dim lsExportFile As String
    Dim lsDefPath As String
    Dim lsFileName As String

    Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
    lsTag = CvStr(sender.tag)
    lsExportFile = RptExportFile.Text
    lsDefPath = ""
    lsFileName = ""

    '--- percorso di default
    If lsTag = "0" Then
      lsDefPath = My.Computer.FileSystem.SpecialDirectories.Desktop
    Else
      lsDefPath = My.Computer.FileSystem.SpecialDirectories.MyDocuments
    End If

    If Len(lsExportFile) Then
      lsFileName = FileNameToken(lsExportFile, AppFileNameTokenEnum.FileName)
    Else
      '--- assegna un nome default Report.<formato>
      Dim lsExportFormat As String = ExportFormatGet()
      ' The format's file extension names the default, e.g. Report.xls for XLS-XML and Report.csv for CSV-1H.
      If lsExportFormat.ToLower = "xls-xml" Then lsExportFormat = "xls"
      lsFileName = "Report" & "." & ExportFileExtension(lsExportFormat)
    End If
    RptExportFile.Text = lsDefPath & "\" & lsFileName

    Me.Cursor = System.Windows.Forms.Cursors.Default

  End Sub

  Private Sub linkOpenFileFolder_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles linkOpenFileFolder.LinkClicked
    '------------------------------------------------------------------------------------
    ' apre folder del file esportato
    '------------------------------------------------------------------------------------
    Dim lsExportFile As String = ""
    Dim lsFileDirName As String

    Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

    lsExportFile = RptExportFile.Text
    If Len(lsExportFile) Then
      '--- ricava la directory del file esportato
      lsFileDirName = FileNameToken(lsExportFile, AppFileNameTokenEnum.DirectoryName)
      Try
        ' Starting a folder path opens it in the shell; any failure, such as a missing folder, is
        ' ignored silently.
        Process.Start(lsFileDirName)
      Catch ex As Exception
      End Try
    End If

    Me.Cursor = System.Windows.Forms.Cursors.Default

  End Sub

#Region " Private "

  ''' <summary>
  ''' Returns the Tag of the first checked format radio, testing FileFormat1 to FileFormat9 in
  ''' order, or an empty string if none is checked.
  ''' </summary>
  Private Function ExportFormatGet() As String
    '-----------------------------------------------------
    ' ritorna il format della griglia
    '-----------------------------------------------------
    Dim lsExportFormat As String = ""

    If FileFormat1.Checked Then
      lsExportFormat = FileFormat1.Tag
    ElseIf FileFormat2.Checked Then
      lsExportFormat = FileFormat2.Tag
    ElseIf FileFormat3.Checked Then
      lsExportFormat = FileFormat3.Tag
    ElseIf FileFormat4.Checked Then
      lsExportFormat = FileFormat4.Tag
    ElseIf FileFormat5.Checked Then
      lsExportFormat = FileFormat5.Tag
    ElseIf FileFormat6.Checked Then
      lsExportFormat = FileFormat6.Tag
    ElseIf FileFormat7.Checked Then
      lsExportFormat = FileFormat7.Tag
    ElseIf FileFormat8.Checked Then
      lsExportFormat = FileFormat8.Tag
    ElseIf FileFormat9.Checked Then
      lsExportFormat = FileFormat9.Tag
    End If

    Return lsExportFormat

  End Function

  ''' <summary>
  ''' Takes the part before the first hyphen and lower-cases it: csv-2h gives csv, XLS-XML gives
  ''' xls, PDF gives pdf. An empty code yields an empty extension.
  ''' </summary>
  Private Function ExportFileExtension(ByVal psRptExportFormat As String) As String
    '-----------------------------------------------------
    ' estrae l'esetnsione da stringa formato export rpt
    ' es. psRptExportFormat = "csv-2h", estrae csv 
    '-----------------------------------------------------
    Dim lsExportFileExt As String = psRptExportFormat

    If psRptExportFormat.Contains("-") Then
      lsExportFileExt = lsExportFileExt.Split("-")(0).ToLower
    End If
    lsExportFileExt = lsExportFileExt.ToLower

    Return lsExportFileExt

  End Function

  ''' <summary>
  ''' Keeps everything up to and including the last dot and appends the format's extension, e.g.
  ''' C:\out\rep.txt with CSV-2H gives C:\out\rep.csv. An empty name, or one with no dot, is
  ''' returned unchanged.
  ''' </summary>
  Private Function ExportFileExtensionReplace(ByVal psFileName As String, ByVal psExportFormat As String) As String
    '-----------------------------------------------------
    ' sostituisce l'estensione del file con quella
    ' ricavata dal formato export rpt
    '-----------------------------------------------------
    Dim lsOrgFileName As String
    Dim liPos As Integer

    If Len(psFileName) Then
      lsOrgFileName = psFileName
      liPos = InStrRev(lsOrgFileName, ".")
      If liPos Then
        psFileName = Strings.Left(lsOrgFileName, liPos) & ExportFileExtension(psExportFormat)
      End If
    End If
    Return psFileName

  End Function

  ''' <summary>
  ''' Rebuilds the printer list from the installed printers. It reselects the printer currently
  ''' named in mcPrintDocument, or the first one when that printer is no longer installed. Setting
  ''' SelectedIndex raises SelectedIndexChanged, which refreshes the info label and tray list for
  ''' that printer.
  ''' </summary>
  Private Sub RefreshPrinters()
    '-------------------------------------------------------------------------
    ' Initialize the Printers list
    '-------------------------------------------------------------------------
    Dim li As Integer = 0
    Dim liSelectedIndex As Integer = -1
    Dim lsSelPrinter As String
    Dim lsPrinter As String

    lsSelPrinter = mcPrintDocument.PrinterSettings.PrinterName
    lstPrinters.Items.Clear()

    For Each lsPrinter In Drawing.Printing.PrinterSettings.InstalledPrinters
      ' Add returns the new item's index, kept when the name matches the current printer exactly.
      li = lstPrinters.Items.Add(lsPrinter)
      If lsPrinter = lsSelPrinter Then
        liSelectedIndex = li
      End If
    Next

    If lstPrinters.Items.Count Then
      If liSelectedIndex < 0 Then liSelectedIndex = 0
      lstPrinters.SelectedIndex = liSelectedIndex
    End If

  End Sub

#End Region

End Class
