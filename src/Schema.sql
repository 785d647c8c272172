CREATE TABLE DocumentWorkflowState (DocumentId INTEGER PRIMARY KEY, State TEXT NOT NULL);
