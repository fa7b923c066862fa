' Stand-in for the RDTiff data access library: it reads a plain XML file of its own (see README.md).
' Each object is read from one element of that file, its properties from the element's attributes.
Imports System.Globalization
Imports System.IO

Namespace RDTiffDefinition

    Public Enum EDataGroupType
        dgtAll
        dgtSpectrum
    End Enum

    Public Enum EInspectionType
        itPitchCatch
        itPulseEcho
        itTofd
    End Enum

    Public Enum ERectification
        rtBipolar
        rtNotRectified
        rtUnipolarNegative
        rtUnipolarPositive
    End Enum

    Public Interface IDataAccess
        Function ReadData() As Single()
        Function ReadAscan(ByVal X As Integer, ByVal Y As Integer) As Single()
    End Interface

    ''' <summary>Reads the attributes of an element as typed values, in the invariant culture.</summary>
    Friend Module Attributes

        Friend Function Value(Of T)(ByVal objElement As XElement, ByVal strName As String) As T
            Dim objAttribute As XAttribute = objElement.Attribute(strName)
            If objAttribute Is Nothing Then
                Throw New InvalidDataException(objElement.Name.LocalName & " has no " & strName & " attribute.")
            End If
            Try
                If GetType(T).IsEnum Then Return DirectCast([Enum].Parse(GetType(T), objAttribute.Value), T)
                Return DirectCast(Convert.ChangeType(objAttribute.Value, GetType(T), CultureInfo.InvariantCulture), T)
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is ArgumentException OrElse TypeOf ex Is OverflowException
                Throw New InvalidDataException(objElement.Name.LocalName & " " & strName & "=""" & objAttribute.Value & """ is not a valid " & GetType(T).Name & ".", ex)
            End Try
        End Function

    End Module

    ''' <summary>A collection in file order, indexed from 1.</summary>
    Public MustInherit Class RDTiffCollection(Of T)
        Implements IEnumerable(Of T)

        Private ReadOnly m_lstItems As List(Of T)

        Friend Sub New(ByVal objItems As IEnumerable(Of T))
            m_lstItems = objItems.ToList()
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Integer) As T
            Get
                Return m_lstItems(Index - 1)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return m_lstItems.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
            Return m_lstItems.GetEnumerator()
        End Function

        Private Function GetUntypedEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

    End Class

    Public Class Channels
        Inherits RDTiffCollection(Of Channel)
        Friend Sub New(ByVal objItems As IEnumerable(Of Channel))
            MyBase.New(objItems)
        End Sub
    End Class

    Public Class Beams
        Inherits RDTiffCollection(Of Beam)
        Friend Sub New(ByVal objItems As IEnumerable(Of Beam))
            MyBase.New(objItems)
        End Sub
    End Class

    Public Class Gates
        Inherits RDTiffCollection(Of Gate)
        Friend Sub New(ByVal objItems As IEnumerable(Of Gate))
            MyBase.New(objItems)
        End Sub
    End Class

    Public Class DataGroups
        Inherits RDTiffCollection(Of DataGroup)
        Friend Sub New(ByVal objItems As IEnumerable(Of DataGroup))
            MyBase.New(objItems)
        End Sub
    End Class

    Public Class Channel
        Public ReadOnly Property Name As String
        Public ReadOnly Property PartParameters As PartParameters
        Public ReadOnly Property Beams As Beams

        Friend Sub New(ByVal objElement As XElement)
            Name = Value(Of String)(objElement, "Name")
            Dim objParameters As XElement = objElement.Element("PartParameters")
            If objParameters Is Nothing Then Throw New InvalidDataException("Channel " & Name & " has no PartParameters element.")
            PartParameters = New PartParameters(objParameters)
            Beams = New Beams(objElement.Elements("Beam").Select(Function(e) New Beam(e)))
        End Sub
    End Class

    Public Class PartParameters
        Public ReadOnly Property InspectionType As EInspectionType
        Public ReadOnly Property ProbeParallelToScan As Boolean
        Public ReadOnly Property ProbeSeparation As Double
        Public ReadOnly Property Radius As Double
        Public ReadOnly Property Thickness As Double
        Public ReadOnly Property MaterialSoundVelocity As Double
        Public ReadOnly Property InterfaceSoundVelocity As Double

        Friend Sub New(ByVal objElement As XElement)
            InspectionType = Value(Of EInspectionType)(objElement, "InspectionType")
            ProbeParallelToScan = Value(Of Boolean)(objElement, "ProbeParallelToScan")
            ProbeSeparation = Value(Of Double)(objElement, "ProbeSeparation")
            Radius = Value(Of Double)(objElement, "Radius")
            Thickness = Value(Of Double)(objElement, "Thickness")
            MaterialSoundVelocity = Value(Of Double)(objElement, "MaterialSoundVelocity")
            InterfaceSoundVelocity = Value(Of Double)(objElement, "InterfaceSoundVelocity")
        End Sub
    End Class

    Public Class Beam
        Public ReadOnly Property Name As String
        Public ReadOnly Property Angle As Double
        Public ReadOnly Property Delay As Double
        Public ReadOnly Property Gain As Double
        Public ReadOnly Property ReferenceIndexOffset As Double
        Public ReadOnly Property ReferenceScanOffset As Double
        Public ReadOnly Property Skew As Double
        Public ReadOnly Property Gates As Gates

        Friend Sub New(ByVal objElement As XElement)
            Name = Value(Of String)(objElement, "Name")
            Angle = Value(Of Double)(objElement, "Angle")
            Delay = Value(Of Double)(objElement, "Delay")
            Gain = Value(Of Double)(objElement, "Gain")
            ReferenceIndexOffset = Value(Of Double)(objElement, "ReferenceIndexOffset")
            ReferenceScanOffset = Value(Of Double)(objElement, "ReferenceScanOffset")
            Skew = Value(Of Double)(objElement, "Skew")
            Gates = New Gates(objElement.Elements("Gate").Select(Function(e) New Gate(e)))
        End Sub
    End Class

    Public Class Gate
        Public ReadOnly Property Name As String
        Public ReadOnly Property Level As Double
        Public ReadOnly Property Start As Double
        Public ReadOnly Property Width As Double
        Public ReadOnly Property Rectification As ERectification
        Public ReadOnly Property DataGroups As DataGroups

        Friend Sub New(ByVal objElement As XElement)
            Name = Value(Of String)(objElement, "Name")
            Level = Value(Of Double)(objElement, "Level")
            Start = Value(Of Double)(objElement, "Start")
            Width = Value(Of Double)(objElement, "Width")
            Rectification = Value(Of ERectification)(objElement, "Rectification")
            DataGroups = New DataGroups(objElement.Elements("DataGroup").Select(Function(e) New DataGroup(e)))
        End Sub
    End Class

    ''' <summary>
    ''' The values of a data group, scan position by scan position, each holding IndexQuantity
    ''' A-scans of SampleQuantity samples. The group is its own data access.
    ''' </summary>
    Public Class DataGroup
        Implements IDataAccess

        Public ReadOnly Property Name As String
        Public ReadOnly Property Type As EDataGroupType
        Public ReadOnly Property ScanQuantity As Integer
        Public ReadOnly Property ScanResolution As Double
        Public ReadOnly Property IndexQuantity As Integer
        Public ReadOnly Property IndexResolution As Double
        Public ReadOnly Property SampleQuantity As Integer
        Public ReadOnly Property SampleResolution As Double
        Public ReadOnly Property DataOffset As Double
        Public ReadOnly Property DataRectification As ERectification
        Public ReadOnly Property DataResolution As Double
        Private ReadOnly m_arrValues() As Single

        Friend Sub New(ByVal objElement As XElement)
            Name = Value(Of String)(objElement, "Name")
            Type = Value(Of EDataGroupType)(objElement, "Type")
            ScanQuantity = Value(Of Integer)(objElement, "ScanQuantity")
            ScanResolution = Value(Of Double)(objElement, "ScanResolution")
            IndexQuantity = Value(Of Integer)(objElement, "IndexQuantity")
            IndexResolution = Value(Of Double)(objElement, "IndexResolution")
            SampleQuantity = Value(Of Integer)(objElement, "SampleQuantity")
            SampleResolution = Value(Of Double)(objElement, "SampleResolution")
            DataOffset = Value(Of Double)(objElement, "DataOffset")
            DataRectification = Value(Of ERectification)(objElement, "DataRectification")
            DataResolution = Value(Of Double)(objElement, "DataResolution")

            Dim arrWords() As String = objElement.Value.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            Dim sngValue As Single
            m_arrValues = New Single(arrWords.Length - 1) {}
            For i As Integer = 0 To arrWords.Length - 1
                If Not Single.TryParse(arrWords(i), NumberStyles.Float, CultureInfo.InvariantCulture, sngValue) Then
                    Throw New InvalidDataException("DataGroup " & Name & ": """ & arrWords(i) & """ is not a number.")
                End If
                m_arrValues(i) = sngValue
            Next
            Dim lngExpected As Long = CLng(ScanQuantity) * IndexQuantity * SampleQuantity
            If m_arrValues.Length <> lngExpected Then
                Throw New InvalidDataException("DataGroup " & Name & " holds " & m_arrValues.Length & " values, not ScanQuantity x IndexQuantity x SampleQuantity = " & lngExpected & ".")
            End If
        End Sub

        Public ReadOnly Property DataAccess As IDataAccess
            Get
                Return Me
            End Get
        End Property

        Private Function ReadData() As Single() Implements IDataAccess.ReadData
            Return DirectCast(m_arrValues.Clone(), Single())
        End Function

        Private Function ReadAscan(ByVal X As Integer, ByVal Y As Integer) As Single() Implements IDataAccess.ReadAscan
            If X < 0 OrElse X >= ScanQuantity OrElse Y < 0 OrElse Y >= IndexQuantity Then
                Throw New ArgumentException("Position (" & X & ", " & Y & ") is outside data group " & Name & ": X goes from 0 to " & ScanQuantity - 1 & ", Y from 0 to " & IndexQuantity - 1 & ".")
            End If
            Dim arrAscan(SampleQuantity - 1) As Single
            Array.Copy(m_arrValues, (X * IndexQuantity + Y) * SampleQuantity, arrAscan, 0, SampleQuantity)
            Return arrAscan
        End Function

    End Class

End Namespace
