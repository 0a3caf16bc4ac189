''' <summary>
''' Holds one record of loose values as plain read-write properties: fifty strings, thirty Numerico
''' doubles, three more Doble doubles and five dates. Nothing here computes, validates or links one
''' slot to another, so any caller may set or read any slot in any order. The meaning of each slot
''' lives only in the code that fills it and reads it back.
''' </summary>
Public Class DatosListados
    ''' <summary>
    ''' Text slots start as Nothing rather than an empty string, so string members called on an
    ''' unset slot raise a NullReferenceException.
    ''' </summary>
    Public Property Texto1 As String
    Public Property Texto2 As String
    Public Property Texto3 As String
    Public Property Texto4 As String
    Public Property Texto5 As String
    Public Property Texto6 As String
    Public Property Texto7 As String
    Public Property Texto8 As String
    Public Property Texto9 As String
    Public Property Texto10 As String
    Public Property Texto11 As String
    Public Property Texto12 As String
    Public Property Texto13 As String
    Public Property Texto14 As String
    Public Property Texto15 As String
    Public Property Texto16 As String
    Public Property Texto17 As String
    Public Property Texto18 As String
    Public Property Texto19 As String
    Public Property Texto20 As String
    Public Property Texto21 As String
    Public Property Texto22 As String
    Public Property Texto23 As String
    Public Property Texto24 As String
    Public Property Texto25 As String
    Public Property Texto26 As String
    Public Property Texto27 As String
    Public Property Texto28 As String
    Public Property Texto29 As String
    Public Property Texto30 As String
    Public Property Texto31 As String
    Public Property Texto32 As String
    Public Property Texto33 As String
    Public Property Texto34 As String
    Public Property Texto35 As String
    Public Property Texto36 As String
    Public Property Texto37 As String
    Public Property Texto38 As String
    Public Property Texto39 As String
    Public Property Texto40 As String
    Public Property Texto41 As String
    Public Property Texto42 As String
    Public Property Texto43 As String
    Public Property Texto44 As String
    Public Property Texto45 As String
    Public Property Texto46 As String
    Public Property Texto47 As String
    Public Property Texto48 As String
    Public Property Texto49 As String
    Public Property Texto50 As String
    ''' <summary>
    ''' Numeric slots start at 0, so an unset slot reads the same as a real zero; no range check
    ''' stops NaN, infinity or negative values.
    ''' </summary>
    Public Property Numerico1 As Double
    Public Property Numerico2 As Double
    Public Property Numerico3 As Double
    Public Property Numerico4 As Double
    Public Property Numerico5 As Double
    Public Property Numerico6 As Double
    Public Property Numerico7 As Double
    Public Property Numerico8 As Double
    Public Property Numerico9 As Double
    Public Property Numerico10 As Double
    Public Property Numerico11 As Double
    Public Property Numerico12 As Double
    Public Property Numerico13 As Double
    Public Property Numerico14 As Double
    Public Property Numerico15 As Double
    Public Property Numerico16 As Double
    Public Property Numerico17 As Double
    Public Property Numerico18 As Double
    Public Property Numerico19 As Double
    Public Property Numerico20 As Double
    Public Property Numerico21 As Double
    Public Property Numerico22 As Double
    Public Property Numerico23 As Double
    Public Property Numerico24 As Double
    Public Property Numerico25 As Double
    Public Property Numerico26 As Double
    Public Property Numerico27 As Double
    Public Property Numerico28 As Double
    Public Property Numerico29 As Double
    Public Property Numerico30 As Double
    ''' <summary>
    ''' Doble1 to Doble3 share the Double type and zero default of the Numerico slots, and the class
    ''' treats them no differently.
    ''' </summary>
    Public Property Doble1 As Double
    Public Property Doble2 As Double
    Public Property Doble3 As Double
    ''' <summary>
    ''' DateTime is a value type, so an unset date holds DateTime.MinValue instead of Nothing; a
    ''' missing date is found by comparing against that value.
    ''' </summary>
    Public Property Fecha1 As DateTime
    Public Property Fecha2 As DateTime
    Public Property Fecha3 As DateTime
    Public Property Fecha4 As DateTime
    ''' <summary>
    ''' Each date slot keeps both date and time, so any time part the writer sets is kept too.
    ''' </summary>
    Public Property Fecha5 As DateTime
End Class
