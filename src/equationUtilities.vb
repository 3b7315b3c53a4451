' Parses and rebuilds the pieces of a simple linear equation as text. A part reads numbers out of
' a space-separated string whose layout is picked by a partStyle value, and its ToString writes
' that same layout back. A line holds parts plus the operator joining the first two, and prints
' them around an equals sign.
Imports random_equation_generator.part.partStyle

Public Class part

    ''' <summary>
    ''' Values combine as bit flags: noDivisor is 2, noXMultiplier 4 and noModifier 8, so
    ''' equalConstant is 6 and xOperator is 10, while general and multiplied are 0 and 1.
    ''' </summary>
    Public Enum partStyle
        ' form of general --> ax +- b / c
        general
        multiplied
        noDivisor
        noXMultiplier = 4
        noModifier = 8
        equalConstant = noXMultiplier Or noDivisor
        xOperator = noModifier Or noDivisor
    End Enum

    Private _xMultiplier As Integer
    Public Property xMultiplier() As Integer
        Get
            Return _xMultiplier
        End Get
        Set(ByVal value As Integer)
            _xMultiplier = value
        End Set
    End Property

    Private _multiplier As Integer
    Public Property multiplier() As Integer
        Get
            Return _multiplier
        End Get
        Set(ByVal value As Integer)
            _multiplier = value
        End Set
    End Property

    Private _mathOp As String
    Public Property mathOp() As String
        Get
            Return _mathOp
        End Get
        Set(ByVal value As String)
            _mathOp = value
        End Set
    End Property

    Private _modifier As Integer
    Public Property modifier() As Integer
        Get
            Return _modifier
        End Get
        Set(ByVal value As Integer)
            _modifier = value
        End Set
    End Property

    Private _divisor As Integer
    Public Property divisor() As Integer
        Get
            Return _divisor
        End Get
        Set(ByVal value As Integer)
            _divisor = value
        End Set
    End Property

    Private _style As partStyle
    Public Property currentStyle() As partStyle
        Get
            Return _style
        End Get
        Set(ByVal value As partStyle)
            _style = value
        End Set
    End Property

    ''' <summary>
    ''' Val reads only the leading number, so "3x + 5 / 2" gives xMultiplier 3, and splitting on
    ''' spaces gives "+", 5 and 2 from tokens 1, 2 and 4. A leading bare "x" gives xMultiplier 0. A
    ''' style matching no case, such as noModifier alone, leaves every field at its default.
    ''' </summary>
    Public Sub New(ByVal s As String, ByVal style As partStyle)
        currentStyle = style

        Select Case style
            Case partStyle.general
                xMultiplier = Val(s)
                mathOp = s.Split(" ")(1)
                modifier = Val(s.Split(" ")(2))
                divisor = Val(s.Split(" ")(4))

            Case partStyle.multiplied
                multiplier = Val(s)
                ' For "2(3x + 5 / 2)" the text after the parenthesis yields 3, and Val of the last
                ' token "2)" still yields 2.
                xMultiplier = Val(s.Split("(")(1))
                mathOp = s.Split(" ")(1)
                modifier = Val(s.Split(" ")(2))
                divisor = Val(s.Split(" ")(4))

            Case partStyle.noDivisor
                xMultiplier = Val(s)
                mathOp = s.Split(" ")(1)
                modifier = Val(s.Split(" ")(2))

            ' Or joins the flags to 10, the xOperator value, so only that exact style matches
            ' here.
            Case partStyle.noModifier Or partStyle.noDivisor
                xMultiplier = Val(s)

            Case partStyle.noXMultiplier Or partStyle.noDivisor
                modifier = Val(s)
        End Select
    End Sub

    ''' <summary>
    ''' Multipliers of 1 or less print as a bare x. The noDivisor case also keeps negatives, so -2
    ''' prints "-2x + 5". A style with no case returns an empty string.
    ''' </summary>
    Public Overrides Function ToString() As String
        Select Case currentStyle
            Case partStyle.general
                Return IIf(xMultiplier > 1, xMultiplier.ToString & "x " & mathOp & " " & modifier.ToString & " / " & divisor.ToString, "x " & mathOp & " " & modifier.ToString & " / " & divisor.ToString)

            Case partStyle.multiplied
                Return IIf(xMultiplier > 1, multiplier.ToString & "(" & xMultiplier.ToString & "x " & mathOp & " " & modifier.ToString & " / " & divisor.ToString & ")", multiplier.ToString & "(x " & mathOp & " " & modifier.ToString & " / " & divisor.ToString & ")")

            Case partStyle.noDivisor
                Return IIf(xMultiplier > 1 Or xMultiplier < 0, xMultiplier.ToString & "x " & mathOp & " " & modifier.ToString, "x " & mathOp & " " & modifier.ToString)

            Case partStyle.noModifier Or partStyle.noDivisor
                Return IIf(xMultiplier > 1, xMultiplier.ToString & "x", "x")

            Case partStyle.noXMultiplier Or partStyle.noDivisor
                Return modifier.ToString
        End Select
        Return String.Empty
    End Function
End Class

Public Class line
    Public parts As New List(Of part)
    Public mathOperator As New List(Of String)
    Public Overrides Function ToString() As String
        ' Three parts print as "p0 op p1 = p2" with the first operator. Any other count prints
        ' only the first two parts, so at least two are needed.
        If parts.Count = 3 Then
            Return parts(0).ToString & " " & mathOperator(0) & " " & parts(1).ToString & " = " & parts(2).ToString
        Else
            Return parts(0).ToString & " = " & parts(1).ToString
        End If
    End Function
End Class
