Partial Class RegenerateItemStock

End Class
