' Plain data classes for orders, timestamps, weather readings, drawing elements and messages live
' here, along with ListView sort comparers and a PlaySound import. The weather class fills itself
' from an OpenWeatherMap XML reply through a write-only property. Drawing elements, messages and
' message participants each turn themselves into one delimited string through ToNet and are
' rebuilt from such a string by a constructor that takes one String. Each of those constructors
' reads fields by position in the order ToNet writes them. Messages nest their sender and
' recipient strings as single fields of their own string.
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Imports Microsoft.VisualBasic.FileIO

Imports System.Collections.Generic
Imports System.Collections
Imports System.Device.Location

''' <summary>
''' Record for one order; text fields start empty and the four times start at a fixed placeholder
''' date until real values are assigned.
''' </summary>
Public Class EDokuAuftragClass
    Public AuftrID As String = ""
    Public AuftrText As String = ""
    Public AuftrZeitErfasst As Date = "01.01.2000 00:00:00"
    Public AuftrZeitErteilt As Date = "01.01.2000 00:00:00"
    Public AuftrZeitBeendet As Date = "01.01.2000 00:00:00"
    Public AuftrZeitTermin As Date = "01.01.2000 00:00:00"
    Public AuftragGeber As String = ""
    Public AuftrEinheiten As String = ""
    Public AuftrBefoerdWeg As String = ""
End Class

''' <summary>
''' Pairs an entry ID with a timestamp that takes the local clock time when the object is created.
''' </summary>
Public Class EDokuTimestampClass
    Public EID As String = ""
    Public TS As DateTime = Now
End Class

''' <summary>
''' Weather snapshot; humidity, pressure, wind speed, wind direction and cloud value start at -1 so
''' a reading that never arrived can be told apart from a real zero.
''' </summary>
Public Class WeatherClass
    Public TempVal As Single = 0.0
    Public TempMin As Single = 0.0
    Public TempMax As Single = 0.0
    Public TimeWeb As Date = "01.01.2000 00:00:00"
    Public TimeUpdate As Date = "01.01.2000 00:00:00"
    Public LuftFeuchte As Integer = -1
    Public LuftDruck As Integer = -1
    Public CoordN As Single = 0.0
    Public CoordE As Single = 0.0
    Public WindSpeed As Single = -1
    Public WindDir As Integer = -1
    Public WindDirName As String = ""
    Public WolkenWert As Integer = -1
    Public WolkenText As String = ""

    Public OWMnummer As Integer = 0
    Public OWMicon As String = ""
    Public OWMklartext As String = ""

    ''' <summary>
    ''' Parses the XML reply by cutting out the text of each element up to its "/&gt;" and then
    ''' reading the quoted attribute values. A field is only overwritten when its fragment contains
    ''' the attribute name. When the fragment lacks that name, the field keeps its earlier value.
    ''' </summary>
    Public WriteOnly Property OpenWeatherMapXML() As String
        Set(Value As String)
            Dim rawTemp, rawHum, rawPressure, rawWind, rawWinddir, rawClouds, rawWeather, rawLastupdate As String
            rawTemp = XtractFirstLeer(Value, "<temperature", "/>")
            rawHum = XtractFirstLeer(Value, "<humidity", "/>")
            rawPressure = XtractFirstLeer(Value, "<pressure", "/>")
            rawWind = XtractFirstLeer(Value, "<speed", "/>")
            rawWinddir = XtractFirstLeer(Value, "<direction", "/>")
            rawClouds = XtractFirstLeer(Value, "<clouds", "/>")
            rawWeather = XtractFirstLeer(Value, "<weather", "/>")
            rawLastupdate = XtractFirstLeer(Value, "<lastupdate", "/>")
            If rawTemp.Contains("value") Then TempVal = Val(XtractFirst(rawTemp, "value=" & Chr(34), Chr(34)))
            If rawTemp.Contains("min") Then TempMin = Val(XtractFirst(rawTemp, "min=" & Chr(34), Chr(34)))
            If rawTemp.Contains("max") Then TempMax = Val(XtractFirst(rawTemp, "max=" & Chr(34), Chr(34)))
            If rawHum.Contains("value") Then LuftFeuchte = Val(XtractFirst(rawHum, "value=" & Chr(34), Chr(34)))
            If rawPressure.Contains("value") Then LuftDruck = Val(XtractFirst(rawPressure, "value=" & Chr(34), Chr(34)))
            ' Multiplies by 3.6, the factor from metres per second to kilometres per hour, so a
            ' value of 5 becomes 18.
            If rawWind.Contains("value") Then WindSpeed = Val(XtractFirst(rawWind, "value=" & Chr(34), Chr(34))) * 3.6
            If rawWinddir.Contains("value") Then WindDir = Val(XtractFirst(rawWinddir, "value=" & Chr(34), Chr(34)))
            ' Every "E" in the compass code becomes "O", so "ESE" is stored as "OSO".
            If rawWinddir.Contains("code") Then WindDirName = XtractFirst(rawWinddir, "code=" & Chr(34), Chr(34)).Replace("E", "O")
            If rawClouds.Contains("value") Then WolkenWert = Val(XtractFirst(rawClouds, "value=" & Chr(34), Chr(34)))
            If rawClouds.Contains("name") Then WolkenText = XtractFirst(rawClouds, "name=" & Chr(34), Chr(34))
            If rawWeather.Contains("value") Then OWMklartext = XtractFirst(rawWeather, "value=" & Chr(34), Chr(34))
            If rawWeather.Contains("number") Then OWMnummer = Val(XtractFirst(rawWeather, "number=" & Chr(34), Chr(34)))
            If rawWeather.Contains("icon") Then OWMicon = XtractFirst(rawWeather, "icon=" & Chr(34), Chr(34))
            ' TimeWeb always records the moment of parsing. TimeUpdate first gets the same value
            ' and is then replaced by the reported update time when one is present.
            Try
                TimeUpdate = Now
                TimeWeb = Now
                ' Appending "-0:00" gives the text a zero offset, so DateTime.Parse reads the
                ' value as UTC and converts it to local time; unparsable text falls into the
                ' Catch.
                If rawLastupdate.Contains("value") Then TimeUpdate = DateTime.Parse(XtractFirst(rawLastupdate, "value=" & Chr(34), Chr(34)) & "-0:00")
            Catch ex As Exception
                TimeUpdate = Now
            End Try
        End Set
    End Property
End Class

#Region "ListViewComparer: Sortier-Routine"

''' <summary>
''' Sorts ListView rows by the text of one column. A row with too few subitems is compared as if
''' that column were empty.
''' </summary>
Friend Class ListViewComparer : Implements System.Collections.IComparer
    Private m_ColumnNumber As Integer
    Private m_SortOrder As SortOrder
    Public Sub New(column_number As Integer, sort_order As SortOrder)
        m_ColumnNumber = column_number
        m_SortOrder = sort_order
    End Sub
    Public Function Compare(x As Object, y As Object) As Integer Implements System.Collections.IComparer.Compare
        Dim item_x As ListViewItem = CType(x, ListViewItem)
        Dim item_y As ListViewItem = CType(y, ListViewItem)
        Dim string_x As String
        If item_x.SubItems.Count <= m_ColumnNumber Then
            string_x = ""
        Else
            string_x = item_x.SubItems(m_ColumnNumber).Text
        End If
        Dim string_y As String
        If item_y.SubItems.Count <= m_ColumnNumber Then
            string_y = ""
        Else
            string_y = item_y.SubItems(m_ColumnNumber).Text
        End If
        Dim result As Integer

        Dim r, r1 As Double
        If m_SortOrder = SortOrder.Ascending Then
            ' Tries a numeric comparison first, then a date comparison, and only then a plain
            ' string comparison. Both cells must pass a test before it is used. For example, "10"
            ' and "9" compare as numbers, so 9 sorts first ascending; as strings, "10" would come
            ' before "9".
            If Double.TryParse(string_x, r) And Double.TryParse(string_y, r1) Then
                result = Val(string_x).CompareTo(Val(string_y))
            ElseIf IsDate(string_x) And IsDate(string_y) Then
                result = DateTime.Parse(string_x).CompareTo(DateTime.Parse(string_y))
            Else
                result = String.Compare(string_x, string_y)
            End If
        Else
            If Double.TryParse(string_x, r) And Double.TryParse(string_y, r1) Then
                result = Val(string_y).CompareTo(Val(string_x))
            ElseIf IsDate(string_x) And IsDate(string_y) Then
                result = DateTime.Parse(string_y).CompareTo(DateTime.Parse(string_x))
            Else
                result = String.Compare(string_y, string_x)
            End If
        End If
        Return result
    End Function
End Class

#End Region

#Region "ModSound: Sound   (03.03.2011)"

''' <summary>
''' Flag values and two PlaySound imports from winmm.dll. One overload takes a file name or alias
''' string. The other takes a byte array, which goes with SND_MEMORY for sound data already loaded
''' in memory.
''' </summary>
Public Class Sound
    Public Const SND_SYNC As Integer = &H0
    Public Const SND_ASYNC As Integer = &H1
    Public Const SND_MEMORY As Integer = &H4
    Public Const SND_ALIAS As Integer = &H10000
    Public Const SND_NODEFAULT As Integer = &H2
    Public Const SND_FILENAME As Integer = &H20000
    Public Const SND_RESOURCE As Integer = &H40004

    Declare Auto Function PlaySound Lib "winmm.dll" Alias "PlaySound" _
    (ByVal name As String, ByVal hmod As Integer, ByVal flags As Integer) As Integer

    Declare Auto Function PlaySound Lib "winmm.dll" Alias "PlaySound" (ByVal name() As Byte, ByVal hmod As Integer, ByVal flags As Integer) As Integer
End Class

#End Region

#Region "ModZeichnen: Zeichnen   (25.06.2012)"

''' <summary>
''' Point with Double coordinates; ToString gives e.g. "{X=1,Y=2}".
''' </summary>
Public Class PointD
    Public X As Double
    Public Y As Double
    Public Sub New(ByVal xPoint As Double, ByVal yPoint As Double)
        Me.X = xPoint
        Me.Y = yPoint
    End Sub
    Public Sub New()
        Me.X = 0
        Me.Y = 0
    End Sub
    Public Overrides Function ToString() As String
        Return "{X=" & CStr(X) & ",Y=" & CStr(Y) & "}"
    End Function
End Class

''' <summary>
''' Drawing element that is exchanged as one string. The fields ID, Typ, TextA, TextE, Abschnitt,
''' both colours as ARGB, line width and zEbene come first, each followed by Delimiter2. The tenth
''' field is the point list as "x,y;x,y;...".
''' </summary>
Public Class ZeichnenClass
    Public ZeichnenAktiv As Boolean = False

    Public Label1 As String = ""
    Public Label2 As String = ""

    Public ID As String = "" 'XY50mmD
    Public Typ As Integer = 0 '0..Text, 1..Punkt(e), 2..Rect, 3..Circle, 4..Sym, 5..Kreisausschnitt, 6..Freihand
    Public TextA As String = "" '.."Details"
    Public TextE As String = "" '.."ED5"
    Public Abschnitt As Integer '0..gesamt, 1..1.Richtung, 2..2.Richtung, ...
    Public FarbeRahmen As Color = Color.Black
    Public FarbeFuell As Color = Color.FromArgb(128, 0, 0, 255)
    Public Linienstaerke As Integer = 2

    Public zEbene As Integer = 1 '0..hellbgruen, 1..normal, 2..ganz oben
    ''' <summary>
    ''' Twenty-one point slots, indices 0 to 20; slots never filled stay Nothing.
    ''' </summary>
    Public Punkte(20) As PointD 'z.B.: 0,0;100,0;100,200

    Public Wert1, Wert2, Wert3 As Double

    Public ReadOnly Property ToNet() As String
        Get
            ' Reading ToNet has a side effect: an element without an ID gets one here, and keeps
            ' it for later calls.
            If ID = "" Then ID = ZufallText(6) 'neu erzeugen
            Dim rValue As String = ID & Delimiter2 & Typ.ToString & Delimiter2 & TextA & Delimiter2 & TextE & Delimiter2 & Abschnitt.ToString & Delimiter2 & IntToString(FarbeRahmen.ToArgb, 1) & Delimiter2 & IntToString(FarbeFuell.ToArgb, 1) & Delimiter2 & Linienstaerke.ToString & Delimiter2 & zEbene.ToString & Delimiter2
            For p As Integer = LBound(Punkte) To UBound(Punkte)
                ' A slot is written only if it is set and its Y is non-zero. Skipped slots leave
                ' no gap, so points shift on the way back. For example, slots (1,2), (5,0), (3,4)
                ' are sent as "1,2;3,4" and come back as slots 0 and 1. Freehand elements (Typ 6)
                ' instead pad the first seven slots with 0,0.
                If Not IsNothing(Punkte(p)) AndAlso Punkte(p).Y <> 0 Then
                    rValue &= DblToString6(Punkte(p).X) & "," & DblToString6(Punkte(p).Y) & ";"
                ElseIf Typ = 6 And p < 7 Then 'Freihand => die ersten 7 Punkte muessen vorhanden sein
                    rValue &= DblToString6(0.0) & "," & DblToString6(0.0) & ";"
                End If
            Next
            ' Drops the separator after the last point.
            If rValue.EndsWith(";") Then rValue = rValue.Substring(0, rValue.Length - 1)
            Return rValue
        End Get
    End Property

    ''' <summary>
    ''' Rebuilds an element from a ToNet string. At least ten fields are required; with fewer, the
    ''' element keeps its defaults: empty ID, Typ 0 and no points. Points past index 20 are ignored.
    ''' An entry without a comma is skipped but still uses up its index.
    ''' </summary>
    Public Sub New(ByVal Value As String) 'AusNet
        If Value.Contains(Delimiter2) Then
            Dim rVal() As String
            rVal = Split(Value, Delimiter2)
            If UBound(rVal) >= 9 Then
                ID = rVal(0)
                Typ = Val(rVal(1))
                TextA = rVal(2)
                TextE = rVal(3)
                Abschnitt = Val(rVal(4))
                FarbeRahmen = Color.FromArgb(StringToInt(rVal(5)))
                FarbeFuell = Color.FromArgb(StringToInt(rVal(6)))
                Linienstaerke = Val(rVal(7))
                zEbene = Val(rVal(8))
                Dim sp() As String = Split(rVal(9), ";")
                For p As Integer = LBound(sp) To UBound(sp)
                    If p <= UBound(Punkte) AndAlso sp(p).Contains(",") Then
                        Dim rp() As String = Split(sp(p), ",")
                        Punkte(p) = New PointD(StringToDbl6(rp(0)), StringToDbl6(rp(1)))
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' A new element gets a fresh six-character ID from ZufallText and sits on the normal layer.
    ''' </summary>
    Public Sub New() 'Zeichnen
        ID = ZufallText(6)
        Typ = 0
        zEbene = 1
    End Sub
End Class

#End Region

#Region "ModNachricht: NachrichtX  (29.12.2011)"

''' <summary>
''' Message recipient with name, short sign, time and a flag word. It is exchanged as four
''' "$"-separated fields: name, sign, flags and time.
''' </summary>
Public Class NachrichtEmpfClass
    Private _Delim As String = "$"
    Private _Name As String = ""
    Public Zeit As DateTime = "01.01.2000 00:00:00"
    Private _Flags As Integer = 0
    Public _Handzeichen As String = ""

    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal Value As String)
            ' Replacing "$" with "*" keeps a name from adding fields to the "$"-separated format.
            _Name = Value.Replace(_Delim, "*")
        End Set
    End Property

    Public Property Zeichen() As String
        Get
            Return _Handzeichen
        End Get
        Set(ByVal Value As String)
            _Handzeichen = Value.Replace(_Delim, "*")
        End Set
    End Property

    Public Property Lesebestaetigung() As Boolean
        Get
            ' Bit 0 of _Flags is the read-receipt flag; the other bits are left alone.
            If (_Flags And 1) = 1 Then Return True Else Return False
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then _Flags = _Flags Or 1
            ' Clears bit 0 only if it is set, because Xor would otherwise turn it on. For example,
            ' 3 becomes 2, while 2 stays 2.
            If Value = False And (_Flags And 1) = 1 Then _Flags = _Flags Xor 1
        End Set
    End Property

    Public Sub New()
        _Name = ""
        Me.Zeit = "01.01.2000 00:00:00"
    End Sub

    Public Sub New(ByVal xName As String, ByVal xHandzeichen As String, ByVal xLesebestaetigung As Boolean)
        Me.Name = xName
        Me.Zeichen = xHandzeichen
        Me.Zeit = "01.01.2000 00:00:00"
        Me.Lesebestaetigung = xLesebestaetigung
    End Sub

    Public Sub New(ByVal xName As String, ByVal xHandzeichen As String, ByVal xZeit As DateTime, ByVal xLesebestaetigung As Boolean)
        Me.Name = xName
        Me.Zeichen = xHandzeichen
        Me.Zeit = xZeit
        Me.Lesebestaetigung = xLesebestaetigung
    End Sub

    ''' <summary>
    ''' Needs at least four "$"-separated fields. The whole flag word is taken over, including bits
    ''' other than the read receipt.
    ''' </summary>
    Public Sub New(ByVal Value As String)
        If Value.Contains(_Delim) Then
            Dim rVal() As String
            rVal = Split(Value, _Delim)
            If UBound(rVal) > 2 Then
                Me.Name = rVal(0)
                Me.Zeichen = rVal(1)
                Me._Flags = Val(rVal(2))
                Zeit = XDate(rVal(3))
            End If
        End If
    End Sub

    Public ReadOnly Property ToNet() As String
        Get
            ' The joined fields are passed through DelimX before the string is embedded in a
            ' message.
            Return DelimX(_Name & _Delim & _Handzeichen & _Delim & _Flags.ToString & _Delim & XDate(Zeit))
        End Get
    End Property

End Class

''' <summary>
''' Author or sender of a message. Constructors without a time argument stamp it with the current
''' time.
''' </summary>
Public Class NachrichtSenderClass
    Private _Delim As String = "$"
    Private _Name As String = ""
    Public Zeit As DateTime = "01.01.2000 00:00:00"
    Public _Handzeichen As String = ""

    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal Value As String)
            _Name = Value.Replace(_Delim, "*")
        End Set
    End Property

    Public Property Zeichen() As String
        Get
            Return _Handzeichen
        End Get
        Set(ByVal Value As String)
            _Handzeichen = Value.Replace(_Delim, "*")
        End Set
    End Property

    Public Sub New()
        Me.Zeit = Now
    End Sub

    Public Sub New(ByVal xName As String, ByVal xHandzeichen As String)
        Me.Name = xName
        Me.Zeichen = xHandzeichen
        Me.Zeit = Now
    End Sub

    Public Sub New(ByVal xName As String, ByVal xHandzeichen As String, ByVal xZeit As DateTime)
        Me.Name = xName
        Me.Zeichen = xHandzeichen
        Me.Zeit = xZeit
    End Sub

    ''' <summary>
    ''' Accepts the string only if it has at least three "$"-separated fields; otherwise the current
    ''' time set at field initialisation stays.
    ''' </summary>
    Public Sub New(ByVal Value As String)
        If Value.Contains(_Delim) Then
            Dim rVal() As String
            rVal = Split(Value, _Delim)
            If UBound(rVal) >= 2 Then
                Me.Name = rVal(0)
                Me.Zeichen = rVal(1)
                Zeit = XDate(rVal(2))
            End If
        End If
    End Sub

    Public ReadOnly Property ToNet() As String
        Get
            ' Writes an empty third field, so the string has four fields in the same layout as a
            ' recipient's name$sign$flags$time.
            Return DelimX(_Name & _Delim & _Handzeichen & _Delim & _Delim & XDate(Zeit))
        End Get
    End Property

End Class

#End Region

#Region "ModNachricht: Nachricht  (31.03.2011)"

''' <summary>
''' Message with ten fixed header fields, followed by one field for each recipient. The sender and
''' author objects are embedded through their own ToNet strings. Their text must therefore not
''' contain Delimiter2, or it would split into extra fields.
''' </summary>
Public Class NachrichtClass
    Public ID As String = ""
    Public ReferenzID As String = ""

    Public Typ As String = ""
    Public Erfasser As New NachrichtSenderClass
    Public Absender As New NachrichtSenderClass
    Public Text As String = ""
    Public Prio As Integer = 0
    Public BefWeg As String = ""
    Public BefZeit As Date = "01.01.2000 00:00:00"
    Public ETBRelevant As Integer = 0
    ''' <summary>
    ''' Eighteen recipient slots, indices 0 to 17.
    ''' </summary>
    Public Empfaenger(17) As NachrichtEmpfClass 'max. anz.empfaenger!

    Public ReadOnly Property ToNet() As String
        Get
            Dim rValue As String = ID & Delimiter2 & Typ & Delimiter2 & Erfasser.ToNet & Delimiter2 & Absender.ToNet & Delimiter2 & DelimX(Text) & Delimiter2 & Prio.ToString & Delimiter2 & DelimX(BefWeg) & Delimiter2 & XDate(BefZeit) & Delimiter2 & ETBRelevant.ToString & Delimiter2 & ReferenzID & Delimiter2
            For e As Integer = LBound(Empfaenger) To UBound(Empfaenger)
                ' Skips empty slots and recipients without a name. On parsing, recipients fill
                ' slots from 0 in order, so gaps close up.
                If Not IsNothing(Empfaenger(e)) AndAlso Empfaenger(e).Name <> "" Then rValue &= Empfaenger(e).ToNet & Delimiter2
            Next
            ' The header and each recipient end with a separator, so the last one is cut off. With
            ' no recipients, ReferenzID ends the string.
            If rValue.EndsWith(Delimiter2) Then rValue = rValue.Substring(0, rValue.Length - 1)
            Return rValue
        End Get
    End Property

    ''' <summary>
    ''' Needs at least ten fields, or the message stays as initialised. Fields from index 10 on
    ''' become recipients 0 to 17; any beyond that are dropped.
    ''' </summary>
    Public Sub New(ByVal Value As String) 'AusNet
        If Value.Contains(Delimiter2) Then
            Dim rVal() As String
            rVal = Split(Value, Delimiter2)
            If UBound(rVal) >= 9 Then
                Me.ID = rVal(0)
                Me.Typ = rVal(1)
                Erfasser = New NachrichtSenderClass(rVal(2))
                Absender = New NachrichtSenderClass(rVal(3))
                Me.Text = rVal(4)
                Prio = Val(rVal(5))
                Me.BefWeg = rVal(6)
                Me.BefZeit = XDate(rVal(7))
                ETBRelevant = Val(rVal(8))
                ReferenzID = rVal(9)
                If UBound(rVal) > 9 Then
                    For e As Integer = 10 To UBound(rVal)
                        If e - 10 <= UBound(Empfaenger) Then
                            Empfaenger(e - 10) = New NachrichtEmpfClass(rVal(e))
                        End If
                    Next
                End If
            End If
        End If
    End Sub

    Public Sub New() 'Nachricht
        ' A new message gets a fresh seven-character ID from ZufallText. Erfasser and Absender are
        ' already created by their field initialisers with the current time.
        ID = ZufallText(7)
    End Sub

End Class

#End Region

#Region "ListViewItemComparerByName: ListViewItemSorter   (23.08.2011)"

''' <summary>
''' Sorts ListView items by their Name in descending order, since y is compared against x. The
''' comparison is culture-aware and case-sensitive.
''' </summary>
Class ListViewItemComparerByName : Implements IComparer
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        Return [String].Compare(DirectCast(y, ListViewItem).Name, DirectCast(x, ListViewItem).Name)
    End Function
End Class

#End Region
