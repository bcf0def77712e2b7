''' <summary>
''' Helpers shared by the forms: the error log, text conversion, list sorting and small dialogs.
''' </summary>
Module modGeneral

#Region " Private Classes "

    ''' <summary>
    ''' Compares two ListViewItems by the text of one column, for ListView.ListViewItemSorter.
    ''' </summary>
    Private Class ListViewColumnSorter
        Implements IComparer

        Private miColumn As Integer
        Private mbDescending As Boolean

        Public Sub New(ByVal iColumn As Integer, ByVal bDescending As Boolean)
            miColumn = iColumn
            mbDescending = bDescending
        End Sub

        ''' <summary>
        ''' The text of the column, "" for an item that is still being added and has no such subitem yet.
        ''' </summary>
        Private Function ColumnText(ByVal oItem As Object) As String
            Dim lvi As ListViewItem = CType(oItem, ListViewItem)
            ColumnText = If(miColumn < lvi.SubItems.Count, lvi.SubItems(miColumn).Text, "")
        End Function

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim iResult As Integer = String.Compare(ColumnText(x), ColumnText(y))
            If mbDescending Then iResult = -iResult
            Compare = iResult
        End Function
    End Class

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Appends one line (date and time, module, procedure, line number, message) to ErrorLog.txt in
    ''' the program's folder. Never throws.
    ''' </summary>
    Public Sub WriteToErrorLog(ByVal sModule As String, ByVal sProcedure As String, _
                               ByVal sMessage As String, ByVal iLine As Integer)
        Try
            System.IO.File.AppendAllText(System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ErrorLog.txt"), _
                String.Join(vbTab, Now.ToString("yyyy-MM-dd HH:mm:ss"), sModule, sProcedure, iLine, sMessage) & vbNewLine)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Gives the value as text, "" for Nothing or DBNull.
    ''' </summary>
    Public Function ReturnString(ByVal oValue As Object) As String
        If oValue Is Nothing OrElse IsDBNull(oValue) Then
            ReturnString = ""
        Else
            ReturnString = oValue.ToString()
        End If
    End Function

    ''' <summary>
    ''' Sorts the list's items by the text of one column, descending when bDescending is True.
    ''' </summary>
    Public Sub SortMyListViewByColumn(ByVal lv As ListView, ByVal iColumn As Integer, ByVal bDescending As Boolean)
        ' Setting the sorter sorts the items.
        lv.ListViewItemSorter = New ListViewColumnSorter(iColumn, bDescending)
    End Sub

    ''' <summary>
    ''' Shows a Yes/No box and returns True on Yes; an empty message asks "Are you sure?".
    ''' </summary>
    Public Function ConfirmYesOrNo(ByVal sMessage As String) As Boolean
        If sMessage = "" Then sMessage = "Are you sure?"
        ConfirmYesOrNo = (MessageBox.Show(sMessage, "Confirm", MessageBoxButtons.YesNo, _
                                          MessageBoxIcon.Question) = DialogResult.Yes)
    End Function

    ''' <summary>
    ''' Pauses for the given number of seconds.
    ''' </summary>
    Public Sub Wait(ByVal iSeconds As Integer)
        System.Threading.Thread.Sleep(iSeconds * 1000)
    End Sub

#End Region

End Module
