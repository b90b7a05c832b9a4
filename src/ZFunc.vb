''' <summary>
''' Shared helpers shift controls in Form1's panel back by 368: each call lowers StopPoint by that
''' step and retargets matching controls positioned beyond First.
''' </summary>
Public Class ZFunc
    ''' <summary>
    ''' Read from Form1's panel when the class is first used; width 1000 gives 500 - 184 = 316.
    ''' </summary>
    Public Shared StopPoint As Integer = (Form1.Panel1.Width / 2) - 184
    Public Shared ZipCount = 1
    Public Shared Sub MoveAllZips(ByVal First As Integer)
        StopPoint -= 368
        For Each obj As Control In Form1.Panel1.Controls

            If TypeOf obj Is FileInfoPanel Then
                ' Strictly greater: with First 316, a ZipStop of 684 becomes 316, while one at 316
                ' stays.
                If CType(obj, FileInfoPanel).ZipStop > First Then
                    CType(obj, FileInfoPanel).ZipStop -= 368
                    CType(obj, FileInfoPanel).ZipTimeout = 1
                    CType(obj, FileInfoPanel).StartMoving()
                End If
            End If
        Next
    End Sub
    Public Shared Sub MoveAllZips2(ByVal First As Integer)
        StopPoint -= 368
        For Each obj As Control In Form1.Panel1.Controls

            If TypeOf obj Is startfinish Then
                If CType(obj, startfinish).ZipStop > First Then
                    CType(obj, startfinish).ZipStop -= 368
                    CType(obj, startfinish).ZipTimeout = 1
                    CType(obj, startfinish).StartMoving()
                End If
            End If
        Next

    End Sub

End Class
