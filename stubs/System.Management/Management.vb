' A stand-in for WMI (System.Management) on a machine without Windows: the searcher, class,
' collection and object types the program uses, answered by Win32.Instances from this machine.
Namespace System.Management

    Public Class ManagementObjectSearcher
        Private ReadOnly className As String

        ' Takes a query of the form "Select * from Win32_X": the class is the word after "from".
        Public Sub New(queryString As String)
            Dim words = queryString.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
            className = words(Array.FindIndex(words, Function(w) w.Equals("from", StringComparison.OrdinalIgnoreCase)) + 1)
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            Return New ManagementObjectCollection(Win32.Instances(className))
        End Function
    End Class

    Public Class ManagementClass
        Private ReadOnly className As String

        Public Sub New(path As String)
            className = path
        End Sub

        Public Function GetInstances() As ManagementObjectCollection
            Return New ManagementObjectCollection(Win32.Instances(className))
        End Function
    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable
        Private ReadOnly items As List(Of ManagementObject)

        Friend Sub New(items As List(Of ManagementObject))
            Me.items = items
        End Sub

        Public Function GetEnumerator() As ManagementObjectEnumerator
            Return New ManagementObjectEnumerator(items)
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        Public Class ManagementObjectEnumerator
            Implements IEnumerator
            Private ReadOnly items As List(Of ManagementObject)
            Private index As Integer = -1

            Friend Sub New(items As List(Of ManagementObject))
                Me.items = items
            End Sub

            Public ReadOnly Property Current As ManagementObject
                Get
                    Return items(index)
                End Get
            End Property

            Private ReadOnly Property Current1 As Object Implements IEnumerator.Current
                Get
                    Return Current
                End Get
            End Property

            Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
                index += 1
                Return index < items.Count
            End Function

            Public Sub Reset() Implements IEnumerator.Reset
                index = -1
            End Sub
        End Class
    End Class

    Public Class ManagementObject
        ' Every property of the class, by name in any case; Nothing where this machine has no value.
        ' A name the class does not have throws, as WMI's "Not found" does.
        Public ReadOnly Properties As New Dictionary(Of String, PropertyData)(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(propertyName As String) As Object
            Get
                Return Properties(propertyName).Value
            End Get
        End Property
    End Class

    Public Class PropertyData
        Public ReadOnly Value As Object

        Friend Sub New(value As Object)
            Me.Value = value
        End Sub
    End Class

End Namespace
