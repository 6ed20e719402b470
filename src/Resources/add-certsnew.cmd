rem Stand-in: the real add-certsnew.cmd adds the Ranger Remote certificates to the profiles of newer Firefox versions.
