''' <summary>
''' Delegates for form-load and extended-submit callbacks; neither takes arguments nor returns a
''' value.
''' </summary>
Public Delegate Sub MyFormLoadDelegate()
Public Delegate Sub MySubmitExtendDelegate()
