Imports POSMySQL.POSControl

Namespace pRoMiSeUtil
    Public Class pRoMiSeUtil
        Public Shared Function FormatDateForMySQL(ByVal dtDate As DateTime) As String
            ' The invariant culture keeps these separators and the Gregorian calendar whatever the
            ' server's culture is, and HH gives a 24-hour time such as 14:05:00, a text form MySQL
            ' reads as a DATETIME.
            Return dtDate.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
        End Function
    End Class
End Namespace

Namespace pRoMiSeProgramProperty
    Public Class ProgramPropertyFunction
        ''' <summary>
        ''' The value stored for a program property, or defaultValue where none is stored.
        ''' </summary>
        Public Shared Function GetProgramPropertyValueInDB(ByVal objDB As CDBUtil, ByVal objCnn As MySqlConnection, ByVal programTypeID As Integer,
                                                           ByVal propertyID As Integer, ByVal keyID As Integer, ByVal defaultValue As Integer) As Integer
            Dim dtResult As DataTable = objDB.List("SELECT PropertyValue FROM ProgramPropertyValue WHERE ProgramTypeID = @p0 AND PropertyID = @p1 AND KeyID = @p2",
                objCnn, programTypeID, propertyID, keyID)
            ' Where no row is stored, defaultValue is returned; where several rows match, the
            ' first row returned is used and converted to Integer.
            If (dtResult.Rows.Count = 0) Then
                Return defaultValue
            End If
            Return dtResult.Rows(0)("PropertyValue")
        End Function
    End Class
End Namespace
