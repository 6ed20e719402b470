rem Stand-in: the real remove-FF-certs.cmd removes earlier Ranger Remote certificates from the Firefox profiles.
