' 스프레드 공통 모듈 (pelnodexModComSpread, cspModComSpread 는 같은 라이브러리의 두 이름)
' Cell lookup by column tag, header sort, quick find, safe print, and the keeper of sort/active cell across a refill.
Imports FarPoint.Win.Spread

Namespace Global.pelnodexModComSpread

    Public Module modComSpread

        ''' <summary>
        ''' nRow 행에서 열 Tag (없으면 열 제목) 가 sTag 인 열의 셀: CellX(sp, 0, "차트번호").
        ''' </summary>
        Public Function CellX(ByVal sp As SheetView, ByVal nRow As Integer, ByVal sTag As String) As Cell
            Dim oCol As Column = sp.Columns(Trim(sTag & ""))
            If oCol Is Nothing Then Throw New ArgumentException("스프레드에 '" & sTag & "' 열이 없습니다.", "sTag")
            Return sp.Cells(nRow, oCol.Index)
        End Function

        ''' <summary>
        ''' 헤더 클릭 정렬: the clicked header's column sorts ascending; a second click on the same
        ''' column turns the order round.
        ''' </summary>
        Public Sub SpreadSort(ByVal spr As FpSpread, ByVal e As CellClickEventArgs)
            If spr Is Nothing OrElse e Is Nothing OrElse e.ColumnHeader = False Then Exit Sub
            With spr.ActiveSheet
                If e.Column < 0 Or e.Column >= .ColumnCount Then Exit Sub
                .SortRows(e.Column, Not (.SortColumn = e.Column And .SortAscending))
            End With
        End Sub

        ''' <summary>
        ''' 빠른 찾기: the first row whose cell in column nCol holds sSeek becomes the active row
        ''' and is scrolled into view. Nothing moves when no row holds it.
        ''' </summary>
        Public Sub SpreadSeek(ByVal spr As FpSpread, ByVal nCol As Integer, ByVal sSeek As String)
            sSeek = Trim(sSeek & "")
            If spr Is Nothing OrElse sSeek = "" Then Exit Sub
            With spr.ActiveSheet
                For i As Integer = 0 To .RowCount - 1
                    If InStr(Trim(.Cells(i, nCol).Value & ""), sSeek) > 0 Then
                        .ActiveRowIndex = i
                        .ActiveColumnIndex = nCol
                        spr.ShowRow(i)
                        Exit Sub
                    End If
                Next
            End With
        End Sub

        ''' <summary>
        ''' 출력 (sprList.SafePrint(sprList, 0)): prints sheet nSheet of sprPrint; a printer error is
        ''' logged and shown instead of stopping the program.
        ''' </summary>
        <Runtime.CompilerServices.Extension>
        Public Sub SafePrint(ByVal spr As FpSpread, ByVal sprPrint As FpSpread, ByVal nSheet As Integer)
            Dim oSpr As FpSpread = If(sprPrint, spr)
            Try
                Cursor.Current = Cursors.WaitCursor
                oSpr.PrintSheet(nSheet)
            Catch ex As Exception
                pelnodexModCommon.modCommon.ErrLog2("출력 오류 : " & ex.Message, True)
            Finally
                Cursor.Current = Cursors.Default
            End Try
        End Sub

        ' clsSpread sits in the module, so `Imports pelnodexModComSpread.modComSpread` reaches it.
        Public Class clsSpread

            ''' <summary>
            ''' 재조회 전후 상태 보관: the sort column and order, the active cell and the top row are
            ''' kept before the rows are cleared and put back after the refill. The active row is found
            ''' again by the key in column nKeyCol (the cell's Tag, else its value).
            ''' </summary>
            Public Class Remember
                Private ReadOnly mSheet As SheetView
                Private ReadOnly mKeyCol As Integer
                Private mSortCol As Integer = -1
                Private mSortAsc As Boolean = True
                Private mKey As String = ""
                Private mRow As Integer = -1
                Private mCol As Integer = 0
                Private mTop As Integer = 0

                Public Sub New(ByVal sp As SheetView, ByVal nKeyCol As Integer)
                    mSheet = sp
                    mKeyCol = nKeyCol
                End Sub

                Private Function RowKey(ByVal nRow As Integer) As String
                    With mSheet.Cells(nRow, mKeyCol)
                        Return Trim(If(.Tag, .Value) & "")
                    End With
                End Function

                ''' <summary>
                ''' 정렬상태 저장; bActive also keeps the active cell and its row key.
                ''' </summary>
                Public Sub SortRows_Start(ByVal bActive As Boolean)
                    With mSheet
                        mSortCol = .SortColumn
                        mSortAsc = .SortAscending
                        mTop = .TopRow
                        If bActive And .ActiveRowIndex >= 0 And .ActiveRowIndex < .RowCount Then
                            mRow = .ActiveRowIndex
                            mCol = .ActiveColumnIndex
                            mKey = RowKey(mRow)
                        End If
                    End With
                End Sub

                ''' <summary>
                ''' 정렬 복원; bSort sorts the new rows again by the kept column and order.
                ''' </summary>
                Public Sub SortRows_End(ByVal bSort As Boolean)
                    With mSheet
                        If bSort And mSortCol >= 0 And mSortCol < .ColumnCount And .RowCount > 0 Then .SortRows(mSortCol, mSortAsc)
                    End With
                End Sub

                ''' <summary>
                ''' 활성셀 복원: bFindKey looks for the row with the kept key; otherwise (or when the
                ''' key is gone) the same row number, within the rows there are.
                ''' </summary>
                Public Sub SortRows_SetActiveCell(ByVal bFindKey As Boolean)
                    With mSheet
                        If mRow < 0 Or .RowCount = 0 Then Exit Sub
                        Dim nRow As Integer = -1
                        If bFindKey And mKey <> "" Then
                            For i As Integer = 0 To .RowCount - 1
                                If RowKey(i) = mKey Then nRow = i : Exit For
                            Next
                        End If
                        If nRow < 0 Then nRow = Math.Min(mRow, .RowCount - 1)
                        .ActiveRowIndex = nRow
                        .ActiveColumnIndex = mCol
                    End With
                End Sub

                ''' <summary>
                ''' 화면 첫 행 복원.
                ''' </summary>
                Public Sub SortRows_SetViewPortTopRow()
                    With mSheet
                        If .RowCount > 0 Then .TopRow = Math.Min(mTop, .RowCount - 1)
                    End With
                End Sub
            End Class

            ''' <summary>
            ''' 선택된 행 목록 (in row order); empty when no row is selected.
            ''' </summary>
            Public Shared Function GetSelection_RowList(ByVal sp As SheetView) As List(Of Integer)
                If sp Is Nothing Then Return New List(Of Integer)
                Return sp.GetSelectedRows()
            End Function

        End Class

    End Module

End Namespace
