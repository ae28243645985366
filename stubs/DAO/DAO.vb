' Stand-in for the DAO (Access database) COM library.
Namespace DAO
End Namespace
