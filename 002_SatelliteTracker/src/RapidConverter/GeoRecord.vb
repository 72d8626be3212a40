' Holds one record of five UInt16 values and five strings. Every property simply stores or returns
' its backing field, with no validation, parsing or link between fields.
Namespace RapidConverter
Public Class GeoRecord
    ''' <summary>
    ''' UInt16 fields start at 0 and hold 0 to 65535. Converting a value outside that range, such as
    ''' -1, to UInt16 for a property raises an OverflowException.
    ''' </summary>
    Private m_Godzina As UInt16
    Private m_Minuta As UInt16
    Private m_Dzien As UInt16
    Private m_Miesiac As UInt16
    Private m_Rok As UInt16
    ''' <summary>
    ''' String fields stay Nothing until their property is set, so readers should expect Nothing as
    ''' well as empty text.
    ''' </summary>
    Private m_SzerokoscGeograficzna As String
    Private m_DlugoscGeograficzna As String
    Private m_DodatkowyParametr As String
    Private m_SurowaSzerokosc As String
    Private m_SurowaDlugosc As String

    Public Property Godzina() As UInt16
        Get
            Return Me.m_Godzina
        End Get
        Set(ByVal value As UInt16)
            Me.m_Godzina = value
        End Set
    End Property
    Public Property Minuta() As UInt16
        Get
            Return Me.m_Minuta
        End Get
        Set(ByVal value As UInt16)
            Me.m_Minuta = value
        End Set
    End Property
    Public Property Dzien() As UInt16
        Get
            Return Me.m_Dzien
        End Get
        Set(ByVal value As UInt16)
            Me.m_Dzien = value
        End Set
    End Property
    Public Property Miesiac() As UInt16
        Get
            Return Me.m_Miesiac
        End Get
        Set(ByVal value As UInt16)
            Me.m_Miesiac = value
        End Set
    End Property
    Public Property Rok() As UInt16
        Get
            Return Me.m_Rok
        End Get
        Set(ByVal value As UInt16)
            Me.m_Rok = value
        End Set
    End Property

    ''' <summary>
    ''' Returns exactly the text last set, not trimmed, parsed or checked.
    ''' </summary>
    Public Property SzerokoscGeograficzna() As String
        Get
            Return Me.m_SzerokoscGeograficzna
        End Get
        Set(ByVal value As String)
            Me.m_SzerokoscGeograficzna = value
        End Set
    End Property

    Public Property DlugoscGeograficzna() As String
        Get
            Return Me.m_DlugoscGeograficzna
        End Get
        Set(ByVal value As String)
            Me.m_DlugoscGeograficzna = value
        End Set
    End Property
    Public Property DodatkowyParametr() As String
        Get
            Return Me.m_DodatkowyParametr
        End Get
        Set(ByVal value As String)
            Me.m_DodatkowyParametr = value
        End Set
    End Property

    ''' <summary>
    ''' Stored apart from SzerokoscGeograficzna, so the two can hold different text for one record,
    ''' and nothing keeps them in step.
    ''' </summary>
    Public Property SurowaSzerokosc() As String
        Get
            Return Me.m_SurowaSzerokosc
        End Get
        Set(ByVal value As String)
            Me.m_SurowaSzerokosc = value
        End Set
    End Property
    ''' <summary>
    ''' Likewise independent of DlugoscGeograficzna, with nothing keeping the two in step.
    ''' </summary>
    Public Property SurowaDlugosc() As String
        Get
            Return Me.m_SurowaDlugosc
        End Get
        Set(ByVal value As String)
            Me.m_SurowaDlugosc = value
        End Set
    End Property

End Class

End Namespace
