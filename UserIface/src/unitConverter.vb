''' <summary>
''' Converts between millimetres and inches and formats values for display according to the units in
''' the program settings, 'mm' or 'inch'. Level 1 selects a coarser display, metres in mm mode.
''' </summary>
Public Class unitConverter
    Public Const MMONEINCH As Single = 25.4!
    Public Const MM = 0
    Public Const INCH = 1
   
    Public Shared Function inchs2mm(ByVal inchs As Single) As Integer
        ' The Single product is narrowed to Integer by rounding, so 2 inches gives 50.8 and then
        ' 51.
        Return inchs * MMONEINCH
    End Function

    Public Shared Function mm2inchs(ByVal mm As Integer) As Single
        Return mm / MMONEINCH
    End Function

    Public Shared Function showValue(ByVal value As Integer, ByVal level As Integer) As String

        If [base].getProgSettings().getUnits() = "mm" Then
            ' Level 1 divides by 1000 and rounds half to even, so 2500 shows as 2, not 3. Other
            ' levels show the integer unchanged.
            If level = 1 Then
                'Taula 1
                Return Convert.ToInt32(value / 1000).ToString
            Else
                Return value
            End If
        ElseIf [base].getProgSettings().getUnits() = "inch" Then
            If level = 1 Then
                'Taula 1
                Return mm2inchs(Convert.ToInt32(value)).ToString("##,##0.00")
            Else
                Return mm2inchs(value).ToString("##,##0.00")
            End If
        End If
        ' Units other than 'mm' or 'inch' yield '0'.
        Return 0
    End Function

    Public Shared Function getValue(ByVal value As Integer) As String
        If [base].getProgSettings().getUnits() = "mm" Then
            Return inchs2mm(value)
        ElseIf [base].getProgSettings().getUnits() = "inch" Then
            Return value
        End If
        Return 0
    End Function

    Public Shared Function getUnitats(ByVal level As Integer) As String
        If [base].getProgSettings().getUnits() = "mm" Then
            If level = 1 Then
                'taula 1
                Return "m"
            Else
                Return "mm"
            End If

        ElseIf [base].getProgSettings().getUnits() = "inch" Then
            If level = 1 Then
                'taula 1
                Return "''"
            Else
                Return "inch"
            End If
        End If
        Return ""
    End Function
End Class
