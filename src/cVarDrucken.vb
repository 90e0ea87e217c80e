''' <summary>
''' Holds page-layout settings for printing: the printer's minimum margins, the chosen margins, the
''' paper size, the printable area, a landscape flag and a font. Each margin setter clamps its
''' value, then recomputes druckWeite and druckHoehe from FormD.ps and all four current margins. Set
''' the minDrucker values and Querdruck before the margins, because the clamp and the recalculation
''' read them at the moment a margin is set.
''' </summary>
Public Class cVarDrucken

    ''' <summary>
    ''' Lower limits for the matching margin setters; changing them later does not re-clamp margins
    ''' already stored.
    ''' </summary>
    Private _minDruckerLinks As Integer
    Private _minDruckerRechts As Integer
    Private _minDruckerOben As Integer
    Private _minDruckerUnten As Integer

    ''' <summary>
    ''' Margins clamped to the range from the printer minimum up to 40; any value above 40 is stored
    ''' as 40.
    ''' </summary>
    Private _RandOben As Integer
    Private _RandUnten As Integer
    Private _RandLinks As Integer
    Private _RandRechts As Integer


    ''' <summary>
    ''' Stored as given; nothing in this class uses them, and the printable area is computed from
    ''' FormD.ps instead.
    ''' </summary>
    Private _PapierWeite As Integer
    Private _PapierHoehe As Integer

    ''' <summary>
    ''' Derived from the margins, so any value written through the public setters is replaced at the
    ''' next margin assignment.
    ''' </summary>
    Private _druckWeite As Integer
    Private _druckHoehe As Integer

    ''' <summary>
    ''' Read only by the margin setters; changing it does not update druckWeite or druckHoehe until
    ''' a margin is assigned again.
    ''' </summary>
    Private _Querdruck As Boolean = False

    Private _Schrift As String
    Private _SchriftGroesse As Integer


    Public Property minDruckerLinks() As Integer
        Get
            Return _minDruckerLinks
        End Get
        Set(ByVal value As Integer)
            _minDruckerLinks = value
        End Set
    End Property
    Public Property minDruckerRechts() As Integer
        Get
            Return _minDruckerRechts
        End Get
        Set(ByVal value As Integer)
            _minDruckerRechts = value
        End Set
    End Property

    Public Property minDruckerOben() As Integer
        Get
            Return _minDruckerOben
        End Get
        Set(ByVal value As Integer)
            _minDruckerOben = value
        End Set
    End Property
    Public Property minDruckerUnten() As Integer
        Get
            Return _minDruckerUnten
        End Get
        Set(ByVal value As Integer)
            _minDruckerUnten = value
        End Set
    End Property


    Public Property RandOben() As Integer
        Get
            Return _RandOben
        End Get
        Set(ByVal value As Integer)
            _RandOben = value
            ' The minimum check runs first, so a printer minimum above 40 wins over the cap of 40.
            If _RandOben < minDruckerOben Then
                _RandOben = minDruckerOben
            ElseIf _RandOben > 40 Then
                _RandOben = 40
            Else
                _RandOben = value
            End If
            ' Portrait uses ps.Width across the page; landscape swaps the two dimensions.
            If Not Querdruck Then
                ' Example: ps.Width 827 gives CInt(210.058) = 210; with RandLinks 20 and
                ' RandRechts 20 this gives a druckWeite of 170. Both results use whatever the
                ' other margins hold now, so the area is correct only after the last margin has
                ' been set.
                druckWeite = CInt(FormD.ps.Width * 0.254) - RandLinks - RandRechts
                druckHoehe = CInt(FormD.ps.Height * 0.254) - _RandOben - RandUnten
            Else
                ' In landscape the paper height becomes the print width, so 1169 gives
                ' CInt(296.926) = 297 before the margins are subtracted.
                druckWeite = CInt(FormD.ps.Height * 0.254) - RandLinks - RandRechts
                druckHoehe = CInt(FormD.ps.Width * 0.254) - _RandOben - RandUnten
            End If
        End Set
    End Property
    Public Property RandRechts() As Integer
        Get
            Return _RandRechts
        End Get
        Set(ByVal value As Integer)
            _RandRechts = value
            ' The same clamp as RandOben; for example, a minimum of 5 with value 3 gives 5, and 55
            ' gives 40.
            If _RandRechts < minDruckerRechts Then
                _RandRechts = minDruckerRechts
            ElseIf _RandRechts > 40 Then
                _RandRechts = 40
            Else
                _RandRechts = value
            End If
            If Not Querdruck Then
                druckWeite = CInt(FormD.ps.Width * 0.254) - RandLinks - RandRechts
                druckHoehe = CInt(FormD.ps.Height * 0.254) - RandOben - RandUnten
            Else
                druckWeite = CInt(FormD.ps.Height * 0.254) - RandLinks - RandRechts
                druckHoehe = CInt(FormD.ps.Width * 0.254) - RandOben - RandUnten
            End If
        End Set
    End Property

    Public Property RandUnten() As Integer
        Get
            Return _RandUnten
        End Get
        Set(ByVal value As Integer)
            _RandUnten = value
            ' The same clamp and recalculation as the other margins, so the bottom margin also
            ' changes druckWeite.
            If _RandUnten < minDruckerUnten Then
                _RandUnten = minDruckerUnten
            ElseIf _RandUnten > 40 Then
                _RandUnten = 40
            Else
                _RandUnten = value
            End If
            If Not Querdruck Then
                druckWeite = CInt(FormD.ps.Width * 0.254) - RandLinks - RandRechts
                druckHoehe = CInt(FormD.ps.Height * 0.254) - RandOben - RandUnten
            Else
                druckWeite = CInt(FormD.ps.Height * 0.254) - RandLinks - RandRechts
                druckHoehe = CInt(FormD.ps.Width * 0.254) - RandOben - RandUnten
            End If
        End Set
    End Property
    Public Property RandLinks() As Integer
        Get
            Return _RandLinks
        End Get
        Set(ByVal value As Integer)
            _RandLinks = value
            ' Uses the same clamp as the other margins; a margin from 0 up to a printer minimum of
            ' 0 is stored unchanged.
            If _RandLinks < minDruckerLinks Then
                _RandLinks = minDruckerLinks
            ElseIf _RandLinks > 40 Then
                _RandLinks = 40
            Else
                _RandLinks = value
            End If
            If Not Querdruck Then
                druckWeite = CInt(FormD.ps.Width * 0.254) - RandLinks - RandRechts
                druckHoehe = CInt(FormD.ps.Height * 0.254) - RandOben - RandUnten
            Else
                druckWeite = CInt(FormD.ps.Height * 0.254) - RandLinks - RandRechts
                druckHoehe = CInt(FormD.ps.Width * 0.254) - RandOben - RandUnten
            End If
        End Set
    End Property
  

    Public Property PapierWeite() As Integer
        Get
            Return _PapierWeite
        End Get
        Set(ByVal value As Integer)
            _PapierWeite = value
        End Set
    End Property
    Public Property PapierHoehe() As Integer
        Get
            Return _PapierHoehe
        End Get
        Set(ByVal value As Integer)
            _PapierHoehe = value
        End Set
    End Property

    ''' <summary>
    ''' This property is public, but the margin setters overwrite it whenever a margin changes.
    ''' </summary>
    Public Property druckWeite() As Integer
        Get
            Return _druckWeite
        End Get
        Set(ByVal value As Integer)
            _druckWeite = value
        End Set
    End Property
    Public Property druckHoehe() As Integer
        Get
            Return _druckHoehe
        End Get
        Set(ByVal value As Integer)
            _druckHoehe = value
        End Set
    End Property


    ''' <summary>
    ''' Assign this before the margins when switching orientation, or druckWeite and druckHoehe keep
    ''' the old orientation.
    ''' </summary>
    Public Property Querdruck() As Boolean
        Get
            Return _Querdruck
        End Get
        Set(ByVal value As Boolean)
            _Querdruck = value
        End Set
    End Property

    Public Property Schrift() As String
        Get
            Return _Schrift
        End Get
        Set(ByVal value As String)
            _Schrift = value
        End Set
    End Property
    Public Property SchriftGroesse() As Integer
        Get
            Return _SchriftGroesse
        End Get
        Set(ByVal value As Integer)
            _SchriftGroesse = value
        End Set
    End Property

End Class
