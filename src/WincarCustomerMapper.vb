''' <summary>
''' Copies a DMS.CustomerWCDTO field by field into a new WincarCustomer, including contact data and
''' the granted flag and date for each of the six privacy channels. Map rejects a null DTO with
''' ArgumentNullException and an EServiceId of zero or less with ArgumentOutOfRangeException, both
''' before creating anything, so every returned entity carries a positive EServiceId. The private
''' constructor prevents instances, so Map is called through the type. Values are assigned as they
''' are, with no trimming or conversion. A property added to one type but not the other is not
''' copied until a matching line is added here.
''' </summary>
Public NotInheritable Class WincarCustomerMapper
    Private Sub New()

    End Sub
    Public Shared Function Map(customerDto As DMS.CustomerWCDTO) As WincarCustomer
        If customerDto Is Nothing Then Throw New ArgumentNullException(String.Format(" {0} cannot be null.", NameOf(customerDto)))
        If customerDto.EServiceId <= 0L Then Throw New ArgumentOutOfRangeException(String.Format(" {0} cannot be <= 0.", NameOf(customerDto.EServiceId)))

        Dim entity As New WincarCustomer
        entity.Address = customerDto.Address
        entity.BirthDate = customerDto.BirthDate
        entity.BirthPlace = customerDto.BirthPlace
        entity.City = customerDto.City
        entity.eMail = customerDto.eMail
        entity.EServiceId = customerDto.EServiceId
        entity.FaxNumber = customerDto.FaxNumber
        entity.FirstName = customerDto.FirstName
        entity.FiscalCode = customerDto.FiscalCode
        entity.IsIndividual = customerDto.IsIndividual
        entity.LastName = customerDto.LastName
        entity.MobileNumber = customerDto.MobileNumber
        entity.PhoneNumber = customerDto.PhoneNumber
        entity.PrivacyChannelFiveDate = customerDto.PrivacyChannelFiveDate
        entity.PrivacyChannelFiveGranted = customerDto.PrivacyChannelFiveGranted
        entity.PrivacyChannelFourDate = customerDto.PrivacyChannelFourDate
        entity.PrivacyChannelFourGranted = customerDto.PrivacyChannelFourGranted
        entity.PrivacyChannelOneDate = customerDto.PrivacyChannelOneDate
        entity.PrivacyChannelOneGranted = customerDto.PrivacyChannelOneGranted
        entity.PrivacyChannelSixDate = customerDto.PrivacyChannelSixDate
        entity.PrivacyChannelSixGranted = customerDto.PrivacyChannelSixGranted
        entity.PrivacyChannelThreeDate = customerDto.PrivacyChannelThreeDate
        entity.PrivacyChannelThreeGranted = customerDto.PrivacyChannelThreeGranted
        entity.PrivacyChannelTwoDate = customerDto.PrivacyChannelTwoDate
        entity.PrivacyChannelTwoGranted = customerDto.PrivacyChannelTwoGranted
        entity.Province = customerDto.Province
        entity.VatCode = customerDto.VatCode
        entity.Zip = customerDto.Zip
        Return entity
    End Function

End Class
