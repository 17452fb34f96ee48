''' <summary>
''' Plain data holders for the weighbridge API: WeighmentData carries one weighment record with
''' every value, weights and dates included, as a string that SubmitWeighmentData maps to a
''' snake_case JSON key, and WeighbridgeApiException is a custom exception type.
''' </summary>
Public Class WeighmentData

    Public Property LesseeId As String
    Public Property WeighmentDataUniqueId As String
    Public Property WeighmentSlipNo As String
    Public Property WeighbridgeNumber As String
    Public Property MineralId As String
    Public Property VehicleNumber As String
    Public Property GrossWeightDateTime As String
    Public Property GrossWeightInTon As String
    Public Property TareWeightDateTime As String
    Public Property TareWeightInTon As String
    Public Property NetWeightInTon As String
    Public Property PreWeighmentImageFront As String
    Public Property PreWeighmentImageBack As String
    Public Property PostWeighmentImageFront As String
    Public Property PostWeighmentImageBack As String
    Public Property Remark As String
    Public Property Timestamp As String
    Public Property RfIdTagId As String
    Public Property AnprVehicle As String
    Public Property AnprCamera As String

End Class

''' <summary>
''' Adds nothing beyond Exception; its constructor passes the message and the inner exception
''' straight to the base class.
''' </summary>
Public Class WeighbridgeApiException
    Inherits Exception

    Public Sub New(message As String, innerException As Exception)
        MyBase.New(message, innerException)
    End Sub

End Class
