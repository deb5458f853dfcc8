' Contract to test for, add and remove a key, plus DataOk.
Imports SellaVia.SoftReg

Public Interface IHandlePlusKey

    Function HasKey() As Boolean
    Sub AddKey()
    Sub RemoveKey()
    ReadOnly Property DataOk As Boolean

End Interface
