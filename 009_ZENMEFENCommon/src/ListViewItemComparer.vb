''' <summary>
''' Class to compare entries in two listview items for sorting
''' </summary>
Public Class ListViewItemComparer
    Implements IComparer

    Private mColumn As Integer
    Private mSortOrder As System.Windows.Forms.SortOrder
    Private mSortOnCheckState As Boolean

    Public Sub New()
        mColumn = 0
        mSortOrder = System.Windows.Forms.SortOrder.Ascending
    End Sub

    ''' <summary>
    ''' Class constructor that sets which column and the sortorder.
    ''' </summary>
    Public Sub New(ByVal column As Integer, ByVal order As System.Windows.Forms.SortOrder, Optional ByVal bSortOncheCkstate As Boolean = False)
        mColumn = column
        mSortOrder = order
        mSortOnCheckState = bSortOncheCkstate
    End Sub


    ''' <summary>
    ''' Sorts the items based on a column of a listview
    ''' </summary>
    ''' <param name="x">First listviewitem to check</param>
    ''' <param name="y">Listviewitem to check against</param>
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare

        Dim strX As String
        Dim strY As String

        Dim MyItemX = DirectCast(x, System.Windows.Forms.ListViewItem)
        Dim MyItemY = DirectCast(y, System.Windows.Forms.ListViewItem)

        strX = MyItemX.SubItems(mColumn).Text
        strY = MyItemY.SubItems(mColumn).Text

        If mSortOrder = System.Windows.Forms.SortOrder.Descending Then
            strX = MyItemY.SubItems(mColumn).Text
            strY = MyItemX.SubItems(mColumn).Text
        End If

        If mSortOnCheckState = False Then

            Return String.Compare(strX, strY)

        Else


            If MyItemX.Checked = True Then
                If MyItemY.Checked = True Then

                    Return String.Compare(strX, strY)

                Else

                    Return -1

                End If


            Else

                If MyItemY.Checked = False Then

                    Return String.Compare(strY, strX)

                Else

                    Return 1

                End If

            End If

        End If

    End Function


End Class
