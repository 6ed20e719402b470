rem Stand-in: the real add-certs.cmd adds the Ranger Remote certificates to the Firefox profiles with certutil.
