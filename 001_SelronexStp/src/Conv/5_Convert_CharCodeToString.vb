Namespace Conv

End Namespace
