rem Stand-in: the real remove_ms_certs.cmd removes earlier Ranger Remote certificates from the Windows certificate store.
