' Stand-in for Controls (placeholder; filled by its issue).
