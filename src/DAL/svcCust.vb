Namespace DAL
    ''' <summary>Store customers, for the login check.</summary>
    Public Class svcCust

        Public Function GetCustomerByUserName(userName As Object) As Customer
            ' TOP 1 with ORDER BY Id picks the lowest Id when several customers share the user
            ' name. GetCustomerByEmail does the same for the email.
            Return Load("SELECT TOP 1 * FROM Customer WHERE Username = @p0 ORDER BY Id", Coerce.Text(userName))
        End Function

        Public Function GetCustomerByEmail(email As Object) As Customer
            Return Load("SELECT TOP 1 * FROM Customer WHERE Email = @p0 ORDER BY Id", Coerce.Text(email))
        End Function

        ''' <summary>Number of mappings of the customer to the role (>0: the customer has the role).</summary>
        Public Function GetCustomerRoleByCustomerRoleIdandCustomerId(customerId As Object, customerRoleId As Object) As Integer
            ' The arguments are the customer id first, then the role id, which is the reverse of
            ' the method name.
            Return Db.ToInt(Db.Scalar("SELECT COUNT(*) FROM Customer_CustomerRole_Mapping WHERE Customer_Id = @p0 AND CustomerRole_Id = @p1",
                                      Db.ToInt(customerId), Db.ToInt(customerRoleId)))
        End Function

        ''' <summary>The customer (or Nothing) with its passwords.</summary>
        Private Function Load(sql As String, value As String) As Customer
            ' Passwords are loaded only when a customer was found. Otherwise Nothing is returned
            ' untouched.
            Dim c = Db.First(Of Customer)(sql, value)
            If c IsNot Nothing Then
                ' The list is newest first by CreatedOnUtc, with Id DESC breaking ties, so item 0
                ' is the latest password.
                c.CustomerPasswords = Db.Query(Of CustomerPassword)("SELECT * FROM CustomerPassword WHERE CustomerId = @p0 ORDER BY CreatedOnUtc DESC, Id DESC", c.Id)
            End If
            Return c
        End Function
    End Class
End Namespace
