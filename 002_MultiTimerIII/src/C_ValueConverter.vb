''' <summary>
''' Converts loosely typed values, such as database fields, into a string, integer, decimal or
''' Boolean, with a fixed default when the value is missing or unusable. Each shared function first
''' treats Nothing and DBNull as missing, then tries a Visual Basic conversion. Any exception, such
''' as a failed cast or an overflow, is caught and turns into that function's default, so callers
''' never see an error. The functions share no state and can be called in any order.
''' </summary>
Public Class C_ValueConverter
    Public Shared Function Null2Space(ByVal inObj As Object) As String
        Try
            If (inObj Is Nothing) Then
                Return ""
            End If

            If (DBNull.Value.Equals(inObj)) Then
                Return ""
            End If

            ' Numeric values and any other text, such as "abc", come back as text; only null or
            ' DBNull give "".
            If (IsNumeric(inObj)) Then
                Return CStr(inObj)
            End If

            Return CStr(inObj)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Shared Function Null2Short0(ByVal inObj As Object) As Int16
        Try
            If (inObj Is Nothing) Then
                Return 0
            End If

            If (DBNull.Value.Equals(inObj)) Then
                Return 0
            End If

            ' Catches empty strings before IsNumeric and the conversion; whitespace-only text is
            ' not numeric, so it falls through to the final Return 0.
            If (CStr(inObj) = "") Then
                Return 0
            End If

            If (IsNumeric(inObj)) Then
                ' CShort rounds to the nearest even integer, so "2.5" gives 2 and "3.5" gives 4; a
                ' value past the Int16 range, such as 40000, throws OverflowException and the
                ' Catch returns 0.
                Return CShort(inObj)
            End If
            Return 0
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Shared Function Null2Int0(ByVal inObj As Object) As Integer
        Try
            If (inObj Is Nothing) Then
                Return 0
            End If

            If (DBNull.Value.Equals(inObj)) Then
                Return 0
            End If

            If (CStr(inObj) = "") Then
                Return 0
            End If

            If (IsNumeric(inObj)) Then
                ' Same banker's rounding as the other integer converters; text beyond the Int32
                ' range overflows and yields 0.
                Return CInt(inObj)
            End If
            Return 0
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Uses -1 instead of 0 as the missing-value result, so a genuine input of -1 cannot be told
    ''' apart from null, empty or non-numeric input.
    ''' </summary>
    Public Shared Function Null2IntMinus(ByVal inObj As Object) As Integer
        Try

            If (inObj Is Nothing) Then
                Return -1
            End If

            If (DBNull.Value.Equals(inObj)) Then
                Return -1
            End If

            If (CStr(inObj) = "") Then
                Return -1
            End If

            If (IsNumeric(inObj)) Then
                Return CInt(inObj)
            End If
            Return -1
        Catch ex As Exception
            Return -1
        End Try
    End Function

    Public Shared Function Null2Dec0(ByVal inObj As Object) As Decimal
        Try
            If (inObj Is Nothing) Then
                Return 0
            End If

            If (DBNull.Value.Equals(inObj)) Then
                Return 0
            End If

            If (CStr(inObj) = "") Then
                Return 0
            End If
            If (IsNumeric(inObj)) Then
                ' CDec keeps the fraction, so "12.75" stays 12.75 rather than being rounded as in
                ' the integer converters.
                Return CDec(inObj)
            End If
            Return 0
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Shared Function Null2Lng0(ByVal inObj As Object) As Int64
        Try
            If (inObj Is Nothing) Then
                Return 0
            End If

            If (DBNull.Value.Equals(inObj)) Then
                Return 0
            End If

            If (CStr(inObj) = "") Then
                Return 0
            End If

            If (IsNumeric(inObj)) Then
                Return CLng(inObj)
            End If
            Return 0

        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Shared Function Null2Bool(ByVal obj As Object) As Boolean
        Try
            If (obj Is Nothing) Then
                Return False
            End If

            If (DBNull.Value.Equals(obj)) Then
                Return False
            End If

            ' Trimming also treats blank text such as "   " as missing before CBool is tried.
            If (CStr(obj).Trim() = "") Then
                Return False
            End If

            ' CBool accepts "True"/"False" text, Booleans and numbers, where any nonzero value,
            ' including the text "1", gives True; text such as "yes" throws and the Catch returns
            ' False.
            Return CBool(obj)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Only null, DBNull and numeric values that CInt turns into 0 give 0; every non-numeric value
    ''' gives 1, including the text "False". CInt rounding means "0.4" gives 0, while "0.6" gives 1.
    ''' </summary>
    Public Shared Function Bool2Value(ByVal obj As Object) As Integer
        Try
            If (obj Is Nothing) Then
                Return 0
            End If

            If (DBNull.Value.Equals(obj)) Then
                Return 0
            End If

            If (IsNumeric(obj)) Then
                If (CInt(obj) = 0) Then
                    Return 0
                End If
            End If
            Return 1
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' 将布尔值转换为字符串
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <returns></returns>
    Public Shared Function Bool2String(ByVal obj As Object) As String
        Try
            If (obj Is Nothing) Then
                Return "False"
            End If

            If (DBNull.Value.Equals(obj)) Then
                Return "False"
            End If

            If (CStr(obj).Trim() = "") Then
                Return "False"
            End If

            ' Boolean.Parse ignores case and surrounding whitespace, so " true " comes back as
            ' "True"; numeric text such as "1" makes it throw, which gives "False".
            Return Boolean.Parse(CStr(obj)).ToString
        Catch ex As Exception
            Return "False"
        End Try
    End Function

End Class
