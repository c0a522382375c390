' Boolean with a third Default state; Default is -1, so False and True keep the values 0 and 1.
Namespace DataTypes
Public Enum BooleanWithDefault
    [False]
    [True]
    [Default] = -1
End Enum
End Namespace
