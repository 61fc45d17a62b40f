' Translates boundary-cell records stored in Femap user data into BCELL text blocks written
' through the shared writer w. A header title gives the record count, and each record sits under
' its own indexed title holding a set id, a reverse flag, a row count and five parallel integer
' arrays. Each record prints its arrays row by row between @CLEAR and the closing @ and * lines.
Partial Module ZalmeriaBoundaryCondition
    Public Sub boundary_cell()
        Dim nBcs As Integer
        Dim idx1 As Object = Nothing  ' idset(nBcs)
        Dim idx2 As Object = Nothing  ' nid1(nBcs)
        Dim idx3 As Object = Nothing  ' nid2(nBcs)
        Dim idx4 As Object = Nothing  ' nid3(nBcs)
        Dim idx5 As Object = Nothing  ' nid4(nBcs)
        Dim rc As Integer
        Dim feUD As femap.UserData = App.feUserData
        Dim idum As Integer = 0

        ' The rc from this header lookup alone decides whether any record is translated.
        rc = feUD.GetTitle("boundary_cell_table")

        feUD.ReadLong(nBcs)
        feUD.ReadLong(idum)   ' number of blk    value =0
        feUD.Truncate(0)

        ' Nothing is written unless the header title is found and its count is positive.
        If rc = femap.zReturnCode.FE_OK And nBcs > 0 Then
            For index As Integer = 1 To nBcs
                rc = feUD.GetTitle("boundary_cell_table_" & index)

                Dim cset As Integer
                Dim creverse As String = "NO"
                Dim nd1 As Integer

                Call feUD.ReadLong(cset)
                Call feUD.ReadString(creverse)

                ' The arrays are reset so that no earlier record's array is passed into
                ' ReadLongArray.
                idx1 = Nothing
                idx2 = Nothing
                idx3 = Nothing
                idx4 = Nothing
                idx5 = Nothing
                Call feUD.ReadLong(nd1)
                Call feUD.ReadLongArray(nd1, idx1)
                Call feUD.ReadLongArray(nd1, idx2)
                Call feUD.ReadLongArray(nd1, idx3)
                Call feUD.ReadLongArray(nd1, idx4)
                Call feUD.ReadLongArray(nd1, idx5)

                w.WriteLine("BCELL NAME=" & CStr(cset) & " REVERSE=" & creverse)
                w.WriteLine("@CLEAR")
                ' When nd1 is 0, no rows are printed and only the framing lines appear.
                For icount1 As Integer = 0 To nd1 - 1  ' n    nREF   KFLOP    NVEL    EPS    NVELP
                    ' Each row takes the same index from all five arrays and right-aligns each
                    ' value in a 12-character field.
                    w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}{4,12:d}", idx1(icount1), idx2(icount1), idx3(icount1), idx4(icount1), idx5(icount1))
                Next
                w.WriteLine("@")
                w.WriteLine("*")

                feUD.Truncate(0)

            Next
            If nBcs > 0 Then
                App.feAppMessage(femap.zMessageColor.FCM_NORMAL, CStr(nBcs) & " Boundary Cell Condition(s) Translated.")
            End If
        End If
    End Sub
End Module
