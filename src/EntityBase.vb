''' <summary>
''' Defines an attribute that tags a property with a database column name, and a generic base whose
''' shared lookup reads that name back by reflection over the entity type T. Entities inherit
''' EntityBase passing themselves as T, so the lookup always inspects the derived class.
''' </summary>
Public Class DatabaseFieldNameAttribute
  Inherits Attribute

  Private ReadOnly _Value As String

  Public ReadOnly Property Value As String
    Get
      Return _Value
    End Get
  End Property

  Public Sub New(value As String)
    If String.IsNullOrWhiteSpace(value) Then
      Throw New ArgumentNullException(
        $"{NameOf(value)} cannot be null.")
    End If

    _Value = value
  End Sub

End Class

Public Class EntityBase(Of T)

  ''' <summary>
  ''' Builds a dictionary over all public properties of T keyed by name, but only the entry for
  ''' propertyName gets its attribute (others hold Nothing), then reads that entry's Value; for
  ''' example NonCatalogPart.GetDatabaseFieldName("Code") returns "F_CODART". An unknown name raises
  ''' KeyNotFoundException, and a property without the attribute raises NullReferenceException.
  ''' </summary>
  Public Shared Function GetDatabaseFieldName(propertyName As String) As String
    Return GetType(T).GetProperties().ToList().ToDictionary(
            Function(p As Reflection.PropertyInfo) p.Name,
            Function(p As Reflection.PropertyInfo)
              Dim customAttribute As DatabaseFieldNameAttribute =
                DirectCast(
                  p.GetCustomAttributes(
                    GetType(DatabaseFieldNameAttribute), False).Select(
                    Function(a)

                      Return DirectCast(a, DatabaseFieldNameAttribute)

                    End Function).FirstOrDefault(Function(a) (String.Equals(p.Name, propertyName))),
                  DatabaseFieldNameAttribute)

              Return customAttribute

            End Function)(propertyName).Value

  End Function

End Class
