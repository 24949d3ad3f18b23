' Stand-ins for outside code that no registry serves: see README.md.
Friend Module StubsInfo
End Module
