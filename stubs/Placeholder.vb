' Stand-ins for outside code that no registry serves; later files fill this project.
Namespace Stubs
End Namespace
