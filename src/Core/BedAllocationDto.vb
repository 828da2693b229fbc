Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>One bed allocation as the page hands it to InPatientBLL.SaveBedAllocation.</summary>
    Public Class BedAllocationDto
        Public Property OccupyDate As Date
        Public Property IpNo As String
        ''' <summary>The bed's number, as the page shows it.</summary>
        Public Property BedNo As String
        ''' <summary>P for the patient, B for the bystander.</summary>
        Public Property AllocationType As String
        Public Property UserCode As String
        Public Property PtNo As String
        Public Property RoomType As String
        Public Property NursingStation As String
        Public Property MultiHospitalCode As String
        Public Property RoomCategory As String
        Public Property pkCode As String
        Public Property INSMODULE As String
        Public Property UPDMODULE As String
        Public Property newByStandRoomType As String
        ''' <summary>Set by the save: the new allocation's serial number.</summary>
        Public Property Slno As String
    End Class
End Namespace
