TOP {0}
