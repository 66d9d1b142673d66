''' <summary>
''' Callback signature that receives one integer managed thread ID.
''' </summary>
Friend Delegate Sub delCallback(ByVal ManagedThreadId As Integer)
