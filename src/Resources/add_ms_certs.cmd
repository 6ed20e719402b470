rem Stand-in: the real add_ms_certs.cmd adds the Ranger Remote certificates to the Windows certificate store.
