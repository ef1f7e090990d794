'-------------------------------------------------------------
' スタブ: 帳票コントロール XlsReportCtrl の代わり (市販品で入手できない)
' DGV2EXCEL が呼ぶものだけを持ち、.xls の読み書きは NPOI が行う。
' 印刷 (プリンタ) の代わりに、記入済みのブックを
' TempPath (空ならシステムの一時フォルダ) に <シート名>.xls で保存する。
'-------------------------------------------------------------
Imports System.IO
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel

Namespace VBReport.XlsReportCtrl

    Public Enum xlCtrlMode
        Normal = 0
    End Enum

    Public Class XlsReportCtrl
        Inherits Control

        Public Property CtrlMode As xlCtrlMode = xlCtrlMode.Normal
        Public Property TempPath As String = ""

        Private wbW As HSSFWorkbook
        Private shW As ISheet

        ''' <summary>
        ''' テンプレートを開き、名前のシートを選ぶ
        ''' </summary>
        Public Sub Open(ByVal strWTemplate As String, ByVal strWSheet As String)
            Using fsW As New FileStream(strWTemplate, FileMode.Open, FileAccess.Read)
                wbW = New HSSFWorkbook(fsW)
            End Using
            shW = wbW.GetSheet(strWSheet)
            If shW Is Nothing Then Throw New ArgumentException("シート " & strWSheet & " がありません。")
        End Sub

        Public Sub SetCell(ByVal intWRow As Integer, ByVal intWCol As Integer, ByVal strWValue As String)
            Dim rowW As IRow = If(shW.GetRow(intWRow), shW.CreateRow(intWRow))
            rowW.CreateCell(intWCol).SetCellValue(strWValue)
        End Sub

        ''' <summary>
        ''' 指定行の後で改ページ
        ''' </summary>
        Public Sub SetPageBreak(ByVal intWRow As Integer)
            shW.SetRowBreak(intWRow)
        End Sub

        ''' <summary>
        ''' 印刷の代わりにブックを保存する
        ''' </summary>
        Public Sub PrintOut()
            Dim strWPath As String = Path.Combine(If(TempPath = "", Path.GetTempPath(), TempPath), shW.SheetName & ".xls")
            Using fsW As New FileStream(strWPath, FileMode.Create, FileAccess.Write)
                wbW.Write(fsW)
            End Using
        End Sub

    End Class

End Namespace
