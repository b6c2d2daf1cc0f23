SELECT "SeqCode" FROM "O{0}" WHERE "DocEntry" = {1}
