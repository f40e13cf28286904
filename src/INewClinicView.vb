Imports TALMEBEX.SystemAdmin.SystemWide.NewClinic.Interface.BusinessEntities
Imports TALMEBEX.Infrastructure.Interface.BusinessEntities

''' <summary>
''' This is the view contract that NewClinicViewPresenter drives; an implementation hands itself
''' over through the presenter's View property. TransferLAClinicPopUp returns Nothing from
''' CurrentClinic and CurrentBoundItem, so callers must handle Nothing.
''' </summary>
Public Interface INewClinicView


    'Sets the Local Agency Combo
    Sub GetLAID()

    'Binds to the Local Agency combobox in the view.
    Sub BindLocalAgency()

    'Binds to the controls on the Popup to the values in the dataset.
    Sub BindControls()

    'Binds Altitude data objects to the companion combobox in the view.
    Sub BindAltitude()

    'Binds to the controls on the popup to the values in the dataset.
    Sub BindClinicAndSave(ByVal objClinicEntity As cClinicsDatasetEntity, ByVal id As Integer)

    'Returns Selected Clinic Item
    ReadOnly Property CurrentClinic() As cClinic

    'Returns Selected Lookup Item
    ReadOnly Property CurrentBoundItem() As cClinic

    'Binds cScale data objects to the companion combobox in the View.
    Sub BindScale()

    'Binds Schedule Interval date objects to the companion combobox in the view.
    Sub BindScheduleInterval()

    'Sets the focus
    Sub SetFocus()

    'Makes the form Read Only
    Sub MakeReadOnly(ByVal value As Boolean)

    'Closes the view without saving
    Sub PrepareToClose()

End Interface
